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

    ''' <summary>
    ''' Answers the start's sign-in dialog: continue as the remembered user, or sign in again with
    ''' the test's account when the start asks for the e-mail and password.
    ''' </summary>
    Public Sub AnswerStart()
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim shown = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso (TypeOf f Is ContinueAsUserForm OrElse TypeOf f Is LoginForm))
                                   If shown Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   Dim login = TryCast(shown, LoginForm)
                                   If login Is Nothing Then
                                       CType(shown, ContinueAsUserForm).ContinueAsButton.PerformClick()
                                   Else
                                       login.EmailInput.Text = SolriNo.Settings.username
                                       login.PasswordInput.Text = SolriNo.Settings.password
                                       login.LoginButton.PerformClick()
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box (Mono's MessageBox is a Form) and keeps its text.</summary>
    Public Sub AnswerMessageBox(answer As DialogResult, Optional texts As List(Of String) = Nothing)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm")
                                   If box Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   texts?.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(box)))
                                   box.DialogResult = answer
                               End Sub
        timer.Start()
    End Sub

End Module
