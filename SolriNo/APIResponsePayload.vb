''' <summary>
''' Holds the outcome of one call of type T: the returned value, a success flag, and optional error
''' text and detail text, which default to empty strings. The constructor sets all four private
''' fields, and the read-only properties only return them, so nothing changes after construction.
''' </summary>
Public Class APIResponsePayload(Of T)
    Dim response As T
    Dim successful As Boolean
    Dim errorMessage As String
    Dim throwable As String

    Public Sub New(response As T, successful As Boolean, Optional errorMessage As String = "", Optional throwable As String = "")
        Me.response = response
        Me.successful = successful
        Me.errorMessage = errorMessage
        Me.throwable = throwable
    End Sub

    Public ReadOnly Property getData As T
        Get
            Return response
        End Get
    End Property

    Public ReadOnly Property isSuccessful As Boolean
        Get
            Return successful
        End Get
    End Property

    Public ReadOnly Property getErrorMessage As String
        Get
            Return errorMessage
        End Get
    End Property

    Public ReadOnly Property getThrowable As String
        Get
            Return throwable
        End Get
    End Property

End Class
