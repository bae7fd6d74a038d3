' Runs web-service calls so that a WebException or TargetInvocationException opens the
' connection-error dialog instead of reaching the caller. handleWebException asks the user only
' when the dialog is not already open. If the user picks retry, it returns True and the wrapper
' repeats the work; any other choice exits the application. While the dialog is already open it
' returns False, and the wrapper gives back a default. The two synchronous wrappers retry by
' calling themselves, while the async wrapper calls an action the caller supplies to start the
' request again.
Imports System.Net
Imports System.Reflection

Public Class ConnectionErrorUtil

    Private Shared Sub showExceptionDialog(Message As String)
        connectionErrorDialog.setMessage(Message)
        connectionErrorDialog.dialog.Open()
    End Sub

    ''' <summary>
    ''' A handled failure that is retried nests another call, so repeated failures deepen the stack
    ''' one level per retry. Other exception types pass through unchanged, and a failure that is not
    ''' retried yields Nothing, which is the default of T.
    ''' </summary>
    Public Shared Function withConnection(Of T)(functionToRun As Func(Of T)) As T
        Try
            Return functionToRun.Invoke()
        Catch ex As Exception When TypeOf ex Is WebException OrElse
                                   TypeOf ex Is TargetInvocationException
#If DEBUG Then
            If (handleWebException(ex.Message)) Then
                Return withConnection(Of T)(functionToRun)
            End If
#Else
            If (handleWebException(ex.Message)) Then
                Return withConnection(Of T)(functionToRun)
            End If
#End If

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' This is the Action form of the wrapper. It retries in the same recursive way but has no
    ''' result, so it always ends by returning Nothing.
    ''' </summary>
    Public Shared Function withConnection(subToRun As Action)
        Try
            subToRun.Invoke()
        Catch ex As Exception When TypeOf ex Is WebException OrElse
                                   TypeOf ex Is TargetInvocationException
#If DEBUG Then
            If (handleWebException(ex.Message)) Then
                withConnection(subToRun)
            End If
#Else
            If (handleWebException(ex.Message)) Then
                withConnection(subToRun)
            End If
#End If

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' This is for completed-event handlers. Success gives (value, False). A handled error gives
    ''' (Nothing, True), even when functionToReRun has already started a fresh request whose result
    ''' will arrive in a later completed event.
    ''' </summary>
    Public Shared Function withAsyncConnection(Of T)(functionToRun As Func(Of T), functionToReRun As Action) As (returnValue As T, returnDefault As Boolean)
        Try
            Return (functionToRun.Invoke(), False)
        Catch ex As Exception When TypeOf ex Is WebException OrElse
                                   TypeOf ex Is TargetInvocationException
#If DEBUG Then
            ' The message is read from the inner exception when present, where the async completion
            ' args carry the underlying error.
            If (handleWebException(If(ex.InnerException, ex).Message)) Then
                functionToReRun.Invoke()
            End If
#Else
            If (handleWebException(If(ex.InnerException, ex).Message)) Then
                functionToReRun.Invoke()
            End If
#End If

        End Try
        Return (Nothing, True)
    End Function

    Private Shared Function handleWebException(message As String) As Boolean
        ' The open-dialog guard means failures arriving while the user is still being asked get no
        ' second prompt and are simply not retried.
        If (Not My.Forms.connectionErrorDialog.dialog.isFormOpen) Then
            showExceptionDialog(message)

            If (My.Forms.connectionErrorDialog.shouldRetry) Then
                Return True
            Else
                ' Application.Exit alone only asks the forms to close, so End follows it to stop
                ' the process at once.
                Application.Exit()
                End
            End If
        End If
        Return False

    End Function

End Class
