''' <summary>
''' Answers the program's modal dialogs in tests: the action runs on the UI thread, inside the
''' dialog's own message loop, once a form of the type is shown.
''' </summary>
Public Module Dialogs

    Public Sub OnShown(Of T As Form)(action As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim shown = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                   If shown Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   action(shown)
                               End Sub
        timer.Start()
    End Sub

End Module
