' A modal format picker: each format button stores its choice in selectedExportFormat, sets
' DialogResult to OK and closes, while Cancel closes with DialogResult Cancel and leaves the field
' untouched.
Option Explicit On

Public Class ExportFormatDialog
    ''' <summary>
    ''' Holds NONE until a format button is clicked; nothing here resets it, so a reused dialog
    ''' instance keeps its earlier choice even after Cancel.
    ''' </summary>
    Public selectedExportFormat As ExportFormatType = ExportFormatType.NONE

    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ShapefileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShapefileButton.Click
        selectedExportFormat = ExportFormatType.SHAPEFILE
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ShapefileJohnDeereButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShapefileJohnDeereButton.Click
        selectedExportFormat = ExportFormatType.SHAPEFILE_JOHN_DEERE
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub KMLButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KMLButton.Click
        selectedExportFormat = ExportFormatType.KML
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
