''' <summary>
''' Holds one cropping season's identity, name and date range, plus a deletable marker stored as
''' text.
''' </summary>
Public Class CropSeason

    Public Id As Long
    Public Guid As Guid
    Public Name As String

    Public FromDate As Date
    Public ToDate As Date

    Public isDeletable As String
    Private Const DELETABLE_STATUS As String = "Delete"

    ''' <summary>
    ''' True stores the "Delete" text in isDeletable, and false clears it to Nothing.
    ''' </summary>
    Sub setDeletable(isDeletable As Boolean)
        If isDeletable Then
            Me.isDeletable = DELETABLE_STATUS
        Else
            Me.isDeletable = Nothing
        End If
    End Sub
End Class
