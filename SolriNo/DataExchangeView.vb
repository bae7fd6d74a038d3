''' <summary>
''' Shows either the import view or the export view inside DataExchangePanel, with the clicked
''' button highlighted. Each button click clears the panel, adds its view, and resets all four
''' buttons to AliceBlue before colouring itself. Both loading and render fall back to the import
''' view.
''' </summary>
Public Class DataExchangeView
    Inherits UserControl
    Implements HasForms

    ''' <summary>
    ''' Both views are built once with this control and reused, so switching back shows the same
    ''' instance with its state.
    ''' </summary>
    Dim importViewControl As New ImportView
    Dim exportViewControl As New ExportView
    Dim previousControl As CanRender

    Private Sub DataExchangeView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill
        ImportButton.PerformClick()
    End Sub

    Public Sub render()
        ImportButton.PerformClick()
    End Sub

    Private Sub ImportButton_Click(sender As Object, e As EventArgs) Handles ImportButton.Click
        ' Clearing first keeps exactly one view in the panel.
        DataExchangePanel.Controls.Clear()
        DataExchangePanel.Controls.Add(importViewControl)
        ' The reset must come before the highlight, or it would overwrite it.
        ResetButtons()
        ImportButton.BackColor = System.Drawing.Color.LightSlateGray
    End Sub

    Public Sub CloseForm() Implements HasForms.CloseForm

    End Sub

    Private Sub ExportButton_Click(sender As Object, e As EventArgs) Handles ExportButton.Click
        DataExchangePanel.Controls.Clear()
        DataExchangePanel.Controls.Add(exportViewControl)
        ResetButtons()
        ExportButton.BackColor = System.Drawing.Color.LightSlateGray
    End Sub

    Private Sub ResetButtons()
        ImportButton.BackColor = System.Drawing.Color.AliceBlue
        ExportButton.BackColor = System.Drawing.Color.AliceBlue
        ConnectionButton.BackColor = System.Drawing.Color.AliceBlue
        SyncButton.BackColor = System.Drawing.Color.AliceBlue
    End Sub

End Class
