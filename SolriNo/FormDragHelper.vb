''' <summary>
''' Moves a form by dragging: StartWindowMove records the press point and sets a flag,
''' UpdateWindowMove moves the form only while that flag is set, and EndWindowMove clears it.
''' </summary>
Public Class FormDragHelper

    Private mouseButtonDown As Boolean = False
    Private lastMouseLocation As New Point()
    Private currentForm As Form

    Public Sub New(ByVal currentForm As Form)
        Me.currentForm = currentForm
    End Sub

    Public Sub StartWindowMove(ByVal currentLocation As Point)
        Me.mouseButtonDown = True
        Me.lastMouseLocation = currentLocation
    End Sub

    Public Sub UpdateWindowMove(ByVal currentLocation As Point)
        If Me.mouseButtonDown Then
            ' lastMouseLocation is not refreshed here, so each call shifts the form by the current
            ' point minus the start point; e.g. form at (100,50), start (10,10), current (15,12)
            ' gives (105,52).
            currentForm.Location = New Point((currentForm.Location.X - lastMouseLocation.X) + currentLocation.X, (currentForm.Location.Y - lastMouseLocation.Y) + currentLocation.Y)
            currentForm.Update()
        End If
    End Sub

    Public Sub EndWindowMove()
        Me.mouseButtonDown = False
    End Sub

End Class
