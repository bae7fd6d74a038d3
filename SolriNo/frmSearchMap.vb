''' <summary>
''' Asks the user for map search text. Search stores the box's text in SearchString and closes with
''' OK, while Cancel closes with Cancel, so callers should read SearchString only after OK.
''' </summary>
Public Class frmSearchMap
    Public SearchString As String = ""
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}


    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        ' Set before closing so the caller can read it from the form once the dialog returns.
        SearchString = txtSearch.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSearchMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.dialog.UpdateSizeAndPosition()
    End Sub
End Class
