''' <summary>
''' Error dialog that reports which button closed it through DialogResult, so ShowDialog returns OK,
''' Yes or No. The constructor sets the title and message, keeps the detail text for More Details,
''' and lays out buttons by MsgBoxStyle: OkOnly shows only OK, and YesNo shows Yes and No. Other
''' styles keep the designer's visibility for Yes, No and OK. An empty detail string hides More
''' Details and shifts the remaining buttons 59 pixels right. The same offset moves More Details to
''' X 245 in YesNo mode instead of 186. More Details opens an ExceptionMoreDetail modally and
''' disposes it once it closes.
''' </summary>
Public Class ExceptionMsgBox

    Dim moreDetailedInformation As String

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub YesButton_Click(sender As Object, e As EventArgs) Handles YesButton.Click
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub NoButton_Click(sender As Object, e As EventArgs) Handles NoButton.Click
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub MoreDetailsButton_Click(sender As Object, e As EventArgs) Handles MoreDetailsButton.Click
        Using detailsForm As ExceptionMoreDetail = New ExceptionMoreDetail()
            detailsForm.moreDetailsMessage = moreDetailedInformation
            detailsForm.ShowDialog()
        End Using
    End Sub

    Public Sub New(ByVal mainMessage As String, vbMode As MsgBoxStyle, title As String, moreDetail As String)
        ' This call is required by the designer.
        InitializeComponent()

        Me.Text = title
        Me.MessageLabel.Text = mainMessage

        'if there is no more detail then hide the more detail button
        MoreDetailsButton.Visible = moreDetail <> ""
        'if there is no more detail and the more detail button is hidden, then move the other buttons instead
        If moreDetail = "" Then
            YesButton.Location = New Point(YesButton.Location.X + 59, YesButton.Location.Y)
            NoButton.Location = New Point(NoButton.Location.X + 59, NoButton.Location.Y)
            OKButton.Location = New Point(OKButton.Location.X + 59, OKButton.Location.Y)
        End If

        moreDetailedInformation = moreDetail


        If vbMode = MsgBoxStyle.OkOnly Then
            YesButton.Visible = False
            NoButton.Visible = False
            OKButton.Visible = True
            MoreDetailsButton.Location = New Point(186, 92)
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(OKButton)
            ButtonHelper.UpdateSecondaryEnabledButtonStyle(MoreDetailsButton)
        End If
        If vbMode = MsgBoxStyle.YesNo Then
            YesButton.Visible = True
            NoButton.Visible = True
            OKButton.Visible = False
            MoreDetailsButton.Location = New Point(186 + 59, 92)
            ButtonHelper.UpdatePrimaryEnabledButtonStyle(YesButton)
            ButtonHelper.UpdateGeneralButtonStyle(NoButton)
            ButtonHelper.UpdateSecondaryEnabledButtonStyle(MoreDetailsButton)
        End If
    End Sub
End Class
