''' <summary>
''' Hosts one editing control under a header, a breadcrumb trail and Save, Cancel and Delete
''' buttons. ShowForm places the control and, for savable views, registers this view as the main
''' view's current open form. The button handlers go through closeForm, which may ask before
''' discarding dirty changes and then calls the private close. close clears the content, unregisters
''' the view and passes the close on to the owning HasForms control.
''' </summary>
Public Class FormView
    Private form As IsForm
    Public isDirty As Boolean = False
    Private control As HasForms
    ''' <summary>
    ''' Set only by the second constructor; it decides whether the button panel is made visible and
    ''' whether ShowForm registers this view with the main view.
    ''' </summary>
    Private canSave As Boolean
    ''' <summary>
    ''' Set through SetCanClose; a successful Save closes the view only when this is True.
    ''' </summary>
    Private canClose As Boolean
    ' Mono lays out no hidden control: while Cancel is hidden, Save stands in its place and keeps it.
    Private cancelHidden As Boolean


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


    End Sub

    Public Sub New(control As UserControl, canSave As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.control = control
        Me.canSave = canSave

        If canSave Then
            Me.ButtonPanel.Visible = True
        End If

    End Sub

    Private Sub FormView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill
    End Sub

    Public Sub ShowForm(newForm As UserControl)

        ' Top docking stretches the control across formContent's width while it keeps its own
        ' height.
        newForm.Dock = DockStyle.Top
        newForm.Anchor = AnchorStyles.Left Or AnchorStyles.Top
        form = newForm
        formContent.Controls.Clear()
        formContent.Controls.Add(newForm)
        If canSave Then
            frmMain.MainLayout1.mainView.CurrentOpenForm = Me
        End If

        If TypeOf newForm Is IsDeleteableForm Then
            DeleteButton.Show()
        Else
            DeleteButton.Hide()
        End If
    End Sub

    Public Sub closeForm(withWarning As Boolean)

        ' AndAlso reads the dirty status only when a warning is asked for; answering No leaves the
        ' form open and untouched.
        If withWarning AndAlso form.getDirtyStatus Then
            Dim result As DialogResult = MessageBox.Show("You have unsaved changes, are you sure that you want to close this form?", "Warning", MessageBoxButtons.YesNo)
            If result = DialogResult.Yes Then
                close()
            End If
        Else
            close()
        End If
    End Sub

    Private Sub close()
        frmMain.MainLayout1.mainView.CurrentOpenForm = Nothing
        form = Nothing
        formContent.Controls.Clear()
        breadCrumbLabel.Text = ""
        titleLabel.Text = ""

        ' Runs last, after this view has dropped its own references and cleared its labels.
        control.CloseForm()
    End Sub


    Public Sub hideCancelButton()
        Me.CancelButton.Hide()
        ' Guarded so that Save moves only on the first hide.
        If Not cancelHidden Then SaveButton.Location = New System.Drawing.Point(Me.CancelButton.Location.X, Me.CancelButton.Location.Y)
        cancelHidden = True
    End Sub

    Public Sub showCancelButton()
        ' Cancel returns to the spot that Save took over.
        If cancelHidden Then Me.CancelButton.Location = SaveButton.Location
        cancelHidden = False
        Me.CancelButton.Show()
        ' Save then sits 10 pixels left of Cancel; e.g. Cancel at X 300 and Save 80 wide gives
        ' Save X 210.
        SaveButton.Location = New System.Drawing.Point(Me.CancelButton.Location.X - Me.SaveButton.Width - 10, Me.CancelButton.Location.Y)
    End Sub

    Public Sub hideSaveButton()
        Me.SaveButton.Hide()
    End Sub

    Public Sub showSaveButton()
        Me.SaveButton.Show()
    End Sub

    Public Sub hideDeleteButton()
        Me.DeleteButton.Hide()
    End Sub

    Public Sub showDeleteButton()
        Me.DeleteButton.Show()
    End Sub

    Public Sub SetCanClose(canClose As Boolean)
        Me.canClose = canClose
    End Sub

    Public Sub SetBreadcrumbs(crumbs As String())
        Dim breadcrumbString As String = String.Join(" > ", crumbs)
        breadCrumbLabel.Text = breadcrumbString
    End Sub

    Public Sub SetTitle(title As String)
        titleLabel.Text = title
    End Sub

    Public Sub SetControlStyle(showBreadcrumbs As Boolean, showButtons As Boolean, showHeader As Boolean)

        ' Need to adjust the sizes and positions of contained elements because the max height of the control can be changed outside of code.
        ButtonPanel.Visible = showButtons
        If Not showHeader Then
            headerPanel.Visible = False
            breadCrumbLabel.Visible = False
            formContent.Top = Me.Top
            formContent.Height = Me.Height - ButtonPanel.Height
        Else
            If Not showBreadcrumbs Then
                headerPanel.Visible = True
                breadCrumbLabel.Visible = False
                formContent.Top = breadCrumbLabel.Top
                formContent.Height = Me.Height - headerPanel.Height + breadCrumbLabel.Height
            Else
                headerPanel.Visible = True
                breadCrumbLabel.Visible = True
                formContent.Top = titleLabel.Height + breadCrumbLabel.Height
                formContent.Height = Me.Height - ButtonPanel.Height
            End If
        End If

        ' Applied after whichever branch ran: with buttons shown the content loses
        ' ButtonPanel.Height, otherwise it gains it; e.g. height 400, a 40-high panel and
        ' breadcrumbs shown give 360, then 320.
        If showButtons Then formContent.Height -= ButtonPanel.Height Else formContent.Height += ButtonPanel.Height
    End Sub

    Public Sub closeForm()
        ' The customer tree and tabs are refreshed before the warning, so they change even if the
        ' user then answers No.
        frmMain.MainLayout1.mainView.CustomerView.EnableTree()
        frmMain.MainLayout1.mainView.UpdateTabs(Not CustomerView.InteractingWithUnlicensedNode)
        closeForm(True)
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        closeForm()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' And, not AndAlso, so Save always runs; with canClose False a successful save keeps the
        ' form open.
        If form.Save() And Me.canClose Then
            closeForm(False)
        End If
    End Sub

    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        If TypeOf form Is IsDeleteableForm Then
            ' Closes without a warning only when Delete reports success.
            If CType(form, IsDeleteableForm).Delete() Then
                closeForm(False)
            End If
        End If
    End Sub

    Private Sub DeleteButton_MouseEnter(sender As Object, e As EventArgs) Handles DeleteButton.MouseEnter
        DeleteButton.ForeColor = Color.White
    End Sub

    Private Sub DeleteButton_MouseLeave(sender As Object, e As EventArgs) Handles DeleteButton.MouseLeave
        DeleteButton.ForeColor = Color.DarkRed
    End Sub

    Public Sub EnableSaveButton()
        SaveButton.Enabled = True
    End Sub

    Public Sub DisableSaveButton()
        SaveButton.Enabled = False
    End Sub
End Class
