' Lets a user edit three group-level yes/no settings through checkboxes, loading them from the
' shared group settings context and writing changes back through the group API. The constructor
' fills the boxes and locks them unless the user holds a particular role. Save uses getDirtyStatus
' and Serialize in turn, then refreshes the shared context, the local copy, the customer cache and
' the customer view.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class GroupSettingsForm
    Implements IsForm

    Private groupSettings As GroupSettingsDTO

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim subscription = CoreSecurity.AttemptGetSubscription

        ' Only an enterprise subscription loads the settings; any other subscription shows the
        ' message, logs out and restarts the application.
        If subscription.Enterprise Then
            groupSettings = CoreSecurity.GroupSettingsContext
            DefaultSyncStatusCheckBox.Checked = groupSettings.SyncByDefault
            ShowCustRefCheckBox.Checked = groupSettings.DisplayCustomerReferenceInTree
            HighlightFieldsCheckBox.Checked = groupSettings.HighlightFieldsWithNoBoundaries
        Else
            ' not logged in, kick back to login screen
            MsgBox("You've been logged out", MsgBoxStyle.OkOnly, "Logged Out")
            CoreSecurity.AttemptLogout()
            ' restart the system
            Windows.Forms.Application.Restart()
        End If

        Dim roles As List(Of Role) = CoreSecurity.LoggedInUserContext.Roles
        ' Without a role whose Name equals 3, all three boxes are read-only, so the settings can
        ' be seen but not changed.
        If roles.Exists(Function(role) role.Name = 3) = False Then
            DefaultSyncStatusCheckBox.Enabled = False
            ShowCustRefCheckBox.Enabled = False
            HighlightFieldsCheckBox.Enabled = False
        End If

    End Sub

    Private Sub Validate() Implements IsForm.Validate
        ' no validation needed. User can either check or uncheck.
    End Sub

    Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        ' Returns True as soon as any box differs from the last loaded or saved values. For
        ' example, if SyncByDefault is True and its box is unchecked, the result is True.
        Return groupSettings.SyncByDefault <> DefaultSyncStatusCheckBox.Checked _
            Or groupSettings.DisplayCustomerReferenceInTree <> ShowCustRefCheckBox.Checked _
            Or groupSettings.HighlightFieldsWithNoBoundaries <> HighlightFieldsCheckBox.Checked
    End Function


    Function Serialize() As Object Implements IsForm.Serialize

        ' Copies Id and _Version from the loaded settings. The three False arguments are passed as
        ' they are.
        Return New UpdateGroupSettingsDTO(False,
                                         False,
                                         groupSettings.Id,
                                         False,
                                         groupSettings._Version) With {
                                            .SyncByDefault = DefaultSyncStatusCheckBox.Checked,
                                            .DisplayCustomerReferenceInTree = ShowCustRefCheckBox.Checked,
                                            .HighlightFieldsWithNoBoundaries = HighlightFieldsCheckBox.Checked
                                          }
    End Function

    Function Save() As Boolean Implements IsForm.Save

        ' An unchanged form returns False without sending a request, just as a failed update does.
        If getDirtyStatus() = False Then
            Return False
        End If

        Dim payload = Serialize()
        Dim newGroupSettings = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.groupControllerApi.UpdateGroupSettings(CoreSecurity.LoggedInUserContext.Group.Id, CType(payload, UpdateGroupSettingsDTO)), Nothing, True, True)
        If newGroupSettings.isSuccessful = False Then
            Return False
        End If

        ' Updates the shared context first and then the local copy, so later dirty checks compare
        ' against what was saved.
        CoreSecurity.GroupSettingsContext = newGroupSettings.getData
        groupSettings = CoreSecurity.GroupSettingsContext

        MessageBox.Show("Group Settings have been sucessfully saved",
            "Group Settings Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' clear cache
        CustomerStoreAPI.SetState(New CustomerAPIAction(CustomerActionAPIType.CLEAR_ALL, Nothing))
        ' Redraws the customer view right after the cache-clear action is dispatched.
        frmMain.MainLayout1.mainView.CustomerView.Render()

        Return True
    End Function
End Class
