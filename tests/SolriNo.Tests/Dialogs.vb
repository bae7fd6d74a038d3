''' <summary>
''' Answers the program's modal dialogs in tests: the action runs on the UI thread, inside the
''' dialog's own message loop, once a form of the type is shown.
''' </summary>
Public Module Dialogs

    ''' <param name="okMessageBoxes">Answers OK to the message boxes shown before the form.</param>
    Public Sub OnShown(Of T As Form)(action As Action(Of T), Optional okMessageBoxes As Boolean = False)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm")
                                   If okMessageBoxes AndAlso box IsNot Nothing Then
                                       box.DialogResult = DialogResult.OK
                                       Return
                                   End If
                                   ' Mono shows a form Visible while its Load runs, and a Load that pumps messages runs this timer: act once it has loaded.
                                   Dim shown = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso CBool(GetType(Form).GetField("is_loaded", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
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

    ''' <summary>Answers the next message boxes (Mono's MessageBox is a Form), one at a time, and keeps their texts.</summary>
    Public Sub AnswerMessageBox(answer As DialogResult, Optional texts As List(Of String) = Nothing, Optional count As Integer = 1)
        Dim timer As New Timer With {.Interval = 50}
        Dim answered As Form = Nothing
        AddHandler timer.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm" AndAlso f IsNot answered)
                                   If box Is Nothing Then Return
                                   answered = box
                                   count -= 1
                                   If count = 0 Then
                                       timer.Stop()
                                       timer.Dispose()
                                   End If
                                   texts?.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(box)))
                                   box.DialogResult = answer
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Types the name into the next InputBox (Mono's is a form titled as asked) and presses OK.</summary>
    Public Function AnswerInputBox(title As String, name As String) As Timer
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Text = title)
                                   If box Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   Dim all As New List(Of Control)
                                   Dim walk As Action(Of Control) = Sub(parent)
                                                                        For Each child As Control In parent.Controls
                                                                            all.Add(child)
                                                                            walk(child)
                                                                        Next
                                                                    End Sub
                                   walk(box)
                                   all.OfType(Of TextBox)().First().Text = name
                                   all.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>
    ''' Answers the next showing of a file or folder dialog (Mono draws these in its own form) with
    ''' the given path and OK.
    ''' </summary>
    Public Sub AnswerPathDialog(dialog As CommonDialog, path As String)
        Dim timer As New Timer With {.Interval = 50}
        Dim shownTicks = 0
        AddHandler timer.Tick, Sub()
                                   Dim form = TryCast(GetType(CommonDialog).GetField("form", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog), Form)
                                   If form Is Nothing OrElse Not form.Visible Then Return
                                   ' Mono's file dialog can hang when Open is pressed as it still fills its folder list: the answer waits half a second.
                                   shownTicks += 1
                                   If shownTicks < 10 Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   If TypeOf dialog Is FolderBrowserDialog Then
                                       GetType(FolderBrowserDialog).GetField("selectedPath", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(dialog, path)
                                       form.DialogResult = DialogResult.OK
                                   Else
                                       ' The user types the name into the dialog's name box and presses Open.
                                       CType(GetType(FileDialog).GetField("fileNameComboBox", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog), ComboBox).Text = path
                                       GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dialog, {Nothing, EventArgs.Empty})
                                   End If
                               End Sub
        timer.Start()
    End Sub

End Module
