''' <summary>
''' Sizes and positions a dialog form relative to a host control. Callers set anchorScope,
''' anchorPoint, padding and, if they want a new size, contentSize, then call UpdateSizeAndPosition.
''' It applies the client size first, so the placement math uses the form's new outer size. It then
''' places the form at one of nine anchor spots inside the host's client area and converts that spot
''' to screen coordinates.
''' </summary>
Public MustInherit Class BaseDialogHelper
    Private Protected dialogForm As Form
    Public anchorScope As Control
    Public anchorPoint As AnchorPoint = AnchorPoint.MIDDLE_CENTER
    Public padding As Padding
    Public contentSize As Drawing.Size

    Public Sub New(dialog As Form)
        dialogForm = dialog
    End Sub
    Public Sub UpdateSizeAndPosition()
        ' A missing form or a missing host both throw, and the exception names dialogForm even
        ' when only anchorScope is Nothing.
        If (dialogForm Is Nothing Or anchorScope Is Nothing) Then
            Throw New ArgumentNullException("dialogForm")
        End If

        ' An empty contentSize (0 x 0) keeps the form's current size.
        If Not (contentSize.Equals(Drawing.Size.Empty)) Then
            SetSize()
        End If

        SetLocation()
    End Sub
    Private Sub SetSize()
        dialogForm.ClientSize = contentSize
    End Sub
    Private Sub SetLocation()
        ' minY holds the left edge and minX the top edge: the Point constructors below use minY as
        ' X and minX as Y, and the left and top padding are added to match.
        Dim minX As Integer = 0
        Dim maxY As Integer = anchorScope.Height - dialogForm.Height
        Dim minY As Integer = 0
        Dim maxX As Integer = anchorScope.Width - dialogForm.Width
        ' The / divisions give Double, which is rounded to Integer on assignment with banker's
        ' rounding: a host 801 wide and a form 300 wide give 400.5 - 150 = 250.5, stored as 250.
        Dim centerX As Integer = (anchorScope.Width / 2) - (dialogForm.Width / 2)
        Dim centerY As Integer = (anchorScope.Height / 2) - (dialogForm.Height / 2)
        If Not (padding.Equals(Padding.Empty)) Then
            minX += padding.Top
            maxY -= padding.Bottom
            minY += padding.Left
            maxX -= padding.Right
        End If

        Dim pos As Point

        Select Case (anchorPoint)

            Case AnchorPoint.LEFT_TOP
                pos = New Point(minY, minX)

            Case AnchorPoint.MIDDLE_TOP
                pos = New Point(centerX, minX)

            Case AnchorPoint.RIGHT_TOP
                pos = New Point(maxX, minX)

            Case AnchorPoint.LEFT_CENTER
                pos = New Point(minY, centerY)

            Case AnchorPoint.MIDDLE_CENTER
                pos = New Point(centerX, centerY)

            Case AnchorPoint.RIGHT_CENTER
                pos = New Point(maxX, centerY)

            Case AnchorPoint.LEFT_BOTTOM
                pos = New Point(minY, maxY)
            Case AnchorPoint.MIDDLE_BOTTOM
                pos = New Point(centerX, maxY)
            Case AnchorPoint.RIGHT_BOTTOM

                pos = New Point(maxX, maxY)
            Case Else
                pos = New Point(centerX, centerY)
        End Select

        ' pos is in anchorScope's client coordinates, and PointToScreen turns it into the screen
        ' coordinates that a top-level form's Location uses.
        dialogForm.Location = anchorScope.PointToScreen(pos)
    End Sub

    Public Function getForm() As Form
        Return dialogForm
    End Function

End Class
