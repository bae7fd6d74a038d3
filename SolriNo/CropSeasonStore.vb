''' <summary>
''' Keeps one crop season per form name in a shared dictionary, read and written by form name and
''' emptied as a whole by invalidateState.
''' </summary>
Public Class CropSeasonStore
    Shared defaultCropSeasonState As New Dictionary(Of String, CropSeason)
    ''' <summary>
    ''' Same dictionary object as the default, so clearing one clears both.
    ''' </summary>
    Shared currentCropSeasonState As Dictionary(Of String, CropSeason) = defaultCropSeasonState

    Public Shared Sub invalidateState()
        currentCropSeasonState.Clear()
    End Sub

    Public Shared Function GetCropSeasonStateForForm(formName As String) As CropSeason
        If currentCropSeasonState.ContainsKey(formName) Then
            Return currentCropSeasonState.Item(formName)
        Else
            Return Nothing
        End If
    End Function

    Public Shared Sub SetCropSeasonStateForForm(formName As String, cropSeason As CropSeason)
        currentCropSeasonState.Item(formName) = cropSeason
    End Sub

End Class
