''' <summary>
''' Sends Android text job data to the shared service object, logging in via BBCoreWSHelper first
''' when UserGuid is empty and skipping the upload if it stays empty; all of this runs inside
''' ConnectionErrorUtil.withConnection.
''' </summary>
Public Class BlackBoxWSHelper

    Public Shared BlackBoxWebService = EndPoints.GetBlackBoxService()

    Public Shared Sub UploadAndroidTxtFile(ByVal jobdata As String, ByVal filename As String)
        ConnectionErrorUtil.withConnection(
            Sub()

                If BBCoreWSHelper.UserGuid = "" Then
                    BBCoreWSHelper.Login()
                End If
                If BBCoreWSHelper.UserGuid <> "" Then
                    BlackBoxWebService.UploadAndroidTextJob(BBCoreWSHelper.APIKey, BBCoreWSHelper.UserGuid, jobdata, filename)
                End If

            End Sub)

    End Sub

End Class
