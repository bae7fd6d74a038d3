' Draws a banner showing the logged-in user's initials in a grey circle, followed by their name.
' On each paint it sizes itself to fit the name, aligns its right edge with the parent form's
' width, and moves frmMain.AccountSettings 10 px to its left. Nothing is drawn or moved while
' there is no user context.
Imports System.Drawing.Imaging

Public Class LoggedInUser

    Private Sub LoggedInUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = BuildConfig.BannerColour
    End Sub

    Private Sub LoggedInUser_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        If CoreSecurity.LoggedInUserContext Is Nothing Then
            Exit Sub
        End If

        ' Draws through a Graphics from CreateGraphics rather than e.Graphics, and disposes it at
        ' the end.
        Dim gRR As Graphics = Me.CreateGraphics()

        Dim solidgreybrush As New SolidBrush(Color.DarkGray)
        Dim solidwhitebrush As New SolidBrush(Color.White)
        Dim solidblackbrush As New SolidBrush(Color.Black)
        Dim userFont As New Font("Tahoma", 8, FontStyle.Regular)
        Dim loggedinFont As New Font("Tahoma", 12, FontStyle.Regular)


        Dim clipBounds As SizeF

        Dim userinitials As String
        userinitials = CoreSecurity.LoggedInUserInitials

        clipBounds = gRR.MeasureString(userinitials, userFont)

        Dim Username As String
        Username = CoreSecurity.LoggedInName()

        Dim loggedinBounds As SizeF
        loggedinBounds = gRR.MeasureString(Username, loggedinFont)

        ' Width is the measured name width plus 50 px: a 120 px name gives a 170 px control.
        Me.Width = loggedinBounds.Width + 50
        Me.Left = Me.ParentForm.Width - Me.Width
        frmMain.AccountSettings.Left = Me.Left - frmMain.AccountSettings.Width - 10


        ' Only the drawing depends on both strings being non-empty. The resize and repositioning
        ' above always run once a user context exists.
        If userinitials <> "" And Username <> "" Then

            gRR.FillEllipse(solidgreybrush, 1, 1, 22, 22)

            ' Centres the initials on x = 12, the middle of the 22 px circle that starts at 1:
            ' initials 14 px wide are drawn at x = 5.
            gRR.DrawString(userinitials, userFont, solidwhitebrush, (12 - clipBounds.Width / 2), 6)
            gRR.DrawString(Username, loggedinFont, solidblackbrush, 26, 2)
        End If

        solidgreybrush.Dispose()
        solidwhitebrush.Dispose()
        solidblackbrush.Dispose()
        userFont.Dispose()
        loggedinFont.Dispose()
        gRR.Dispose()

    End Sub

    ''' <summary>
    ''' Hand cursor while hovering marks the banner as clickable.
    ''' </summary>
    Private Sub LoggedInUser_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub LoggedInUser_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

End Class
