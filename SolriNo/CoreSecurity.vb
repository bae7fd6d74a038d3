' Holds the desktop client's shared session and licensing state, and the calls that fill that
' state from the remote BlackBox API. A login goes through AttemptLogin; a WhoAmI lookup then
' fills LoggedInUserContext, and ValidateWhoAmI checks the user's lock status, role, team and
' subscription before access is allowed. Nearly every other member reads LoggedInUserContext
' without a null check, so it must be set first. GetLicensedModules and FetchGroupSettings then
' cache module flags and group settings in shared fields. Subscription limits are fetched again on
' each check rather than cached, and upgrade prompts open the admin panel's billing page.
Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model
Imports GMap.NET

Public Class CoreSecurity
    ''' <summary>
    ''' These three addresses are used only by getBaseURLPath, which picks one per build
    ''' configuration.
    ''' </summary>
    Private Shared liveEnvUrl As String = "https://api.agri-portal.example"
    Private Shared devEnvUrl As String = "https://dev.api.agri-portal.example"
    Private Shared localEnvUrl As String = "http://localhost:8080"
    ''' <summary>
    ''' Set to True by showUnlicensedWarning once the dialog has closed, whatever the user answered.
    ''' </summary>
    Public Shared seenUnlicensedWarning As Boolean = False

    ''' <summary>
    ''' Maps the active configuration to a server: Debug gives the local server, DebugAlpha and
    ''' InternalTest give the dev server, and Release gives the live server. Any other configuration
    ''' value falls through to Nothing.
    ''' </summary>
    Friend Shared Function getBaseURLPath() As String
        Select Case ActiveConfiguration.CurrentConfiguration
            Case CoreConfigurations.Debug
                Return localEnvUrl
            Case CoreConfigurations.DebugAlpha
                Return devEnvUrl
            Case CoreConfigurations.InternalTest
                Return devEnvUrl
            Case CoreConfigurations.Release
                Return liveEnvUrl
        End Select
        Return Nothing
    End Function


    Private Shared BlockedMessage = "There has been a problem trying to communicate with our domain service-portal.example, please try again. If the problem persists please contact your IT deptment."
    ''' <summary>
    ''' AmIAlreadyLoggedIn overwrites this only on success, so a failed check leaves any earlier
    ''' value in place. Of the members that use it, only getAccountLocationFromAddress checks it for
    ''' Nothing.
    ''' </summary>
    Public Shared Property LoggedInUserContext As AppUserWithMoreDetailDTO = Nothing

    ' licensing
    Public Shared PHMappingContext As Boolean
    ''' <summary>
    ''' These flags stay False until GetLicensedModules succeeds, and a later failed fetch leaves
    ''' their last values unchanged.
    ''' </summary>
    Public Shared PKMappingContext As Boolean
    Public Shared ConductivityContext As Boolean

    Public Shared PCNModuleContext As Boolean

    ''' <summary>
    ''' Nothing whenever the last FetchGroupSettings request failed.
    ''' </summary>
    Public Shared GroupSettingsContext As GroupSettingsDTO

    Public Shared subscriptionModules As List(Of ModuleDTO)

    ''' <summary>
    ''' Asks the server who the current session belongs to, passing the DTO's fully qualified type
    ''' name to choose the detailed response. Every exception path returns False, and only the
    ''' generic case shows a message to the user.
    ''' </summary>
    Public Shared Function AmIAlreadyLoggedIn() As Boolean
        Try
            LoggedInUserContext =
                BlackBoxAPI.appUserControllerApi.WhoAmI("com.alririagps.blackboxapi.model.appuser.AppUserWithMoreDetailDTO")
            Return True
        Catch ex As Client.UserLoggedOutException
            Return False
        Catch ex As TypeInitializationException
            ' we believe this is due to a corrupted userCookies.txt file
            Dim myTrackingFile As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) &
                                           "\Alriria\" & "userCookies.txt"

            ' The cookie file is removed only if it exists, so the next launch starts without the
            ' stored session.
            If File.Exists(myTrackingFile) Then
                File.Delete(myTrackingFile)
            End If

            ' The cookie file has been deleted. The runtime keeps the type initialization failure,
            ' so a retry in this session would fail the same way; report not logged in.
            Return False
        Catch ex As WebException
            ' we believe this is if we get redirected to the email confirm screen. can simulate by disabling new account
            Return False
        Catch ex As Exception
            MsgBox(BlockedMessage)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns whatever the delegate returns. On UserLoggedOutException it shows the login dialog
    ''' modally, does not retry the call, and returns Nothing. Any other exception propagates to the
    ''' caller.
    ''' </summary>
    Public Shared Function HandleLoggedOut(apiCall As Func(Of Object))
        Try
            Return apiCall()
        Catch ex As Client.UserLoggedOutException
            LoginForm.ShowDialog()
        End Try
    End Function

    Public Shared Sub ShowContinueAsUser()
        ' Only an Abort result leads to the login dialog; any other result returns with no further
        ' action.
        Dim response = ContinueAsUserForm.ShowDialog()
        If response = DialogResult.Abort Then
            LoginForm.ShowDialog()
        End If
    End Sub

    Public Shared Sub ShowSupportSession()
        Dim response = SupportSessionForm.ShowDialog()
        If response = DialogResult.Abort Then
            LoginForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Matches roles by enum value through Equals; one ANYUSER role among many is enough.
    ''' </summary>
    Private Shared Function CheckForStandardUser(whoAmi As AppUserWithMoreDetailDTO)
        Return whoAmi.Roles.Exists(Function(userRole) userRole.Name.Equals(Role.NameEnum.ANYUSER))
    End Function

    Public Shared Function IsAlririaAdmin(loggedInUser As AppUserWithMoreDetailDTO)
        Return loggedInUser.Roles.Exists(Function(userRole) userRole.Name.Equals(Role.NameEnum.ALRIRIAADMIN))
    End Function

    Public Shared Function IsGroupAdmin(loggedInUser As AppUserWithMoreDetailDTO)
        Return loggedInUser.Roles.Exists(Function(userRole) userRole.Name.Equals(Role.NameEnum.GROUPADMIN))
    End Function

    ''' <summary>
    ''' Runs the checks in a fixed order and returns at the first failure: locked status, missing
    ''' ANYUSER role, no team, failed subscription request, expired subscription. All passing gives
    ''' ("", True). Every failure except the failed request also calls AttemptLogout, so
    ''' LoggedInUserContext must already be set.
    ''' </summary>
    Public Shared Function ValidateWhoAmI(whoAmIWithMoreDetail As AppUserWithMoreDetailDTO) As (String, Boolean)
        If whoAmIWithMoreDetail.Status = AppUserWithMoreDetailDTO.StatusEnum.LOCKED Then
            AttemptLogout()
            Return (
                $"You do not have the appropriate permissions to access BlackBox Core.{vbCrLf}Please contact your Administrator.",
                False)
        End If

        If Not CheckForStandardUser(whoAmIWithMoreDetail) Then
            AttemptLogout()
            Return (
                $"You do not have the appropriate permissions to access BlackBox Core.{vbCrLf}Please contact your Administrator.",
                False)
        End If

        ' Teams must be non-null here, because Count is read directly.
        If whoAmIWithMoreDetail.Teams.Count = 0 Then
            AttemptLogout()
            Return (
                $"You are not currently assigned to a team. To use BlackBox Core, you need to be assigned to a team. Please contact your Administrator",
                False)
        End If

        ' should also check against an api so there is no spoofing to bypass
        Dim subscriptionResponse = ExceptionHandling.HandleRequest(Of SubscriptionDTO)(
                Function() BlackBoxAPI.subscriptionControllerApi.GetSubscriptionByCompanyId(
                        whoAmIWithMoreDetail.Company.Id))

        'check request 
        If Not subscriptionResponse.isSuccessful Then
            ' This branch returns the error text from the request handler and does not log out,
            ' unlike the other failures.
            Return (subscriptionResponse.getErrorMessage, False)
        End If

        If subscriptionResponse.getData.HasExpired Then
            AttemptLogout()
            Return (
                $"Your BlackBox Core subscription has expired.{vbCrLf}Please renew your subscription to access BlackBox Core.",
                False)
        End If

        Return ("", True)
    End Function

    ''' <summary>
    ''' Callers get Nothing on any failed request and must handle it.
    ''' </summary>
    Public Shared Function AttemptGetSubscription() As SubscriptionDTO
        Dim subscriptionResponse = ExceptionHandling.HandleRequest(Of SubscriptionDTO)(
           Function() BlackBoxAPI.subscriptionControllerApi.GetSubscriptionByCompanyId(
                   LoggedInUserContext.Company.Id))

        'check request 
        If Not subscriptionResponse.isSuccessful Then
            Return Nothing
        End If

        Return subscriptionResponse.getData
    End Function

    Public Shared Function isEnterprise() As Boolean
        Dim subscriptionResponse = AttemptGetSubscription()
        Return subscriptionResponse?.Enterprise
    End Function

    ''' <summary>
    ''' The second tuple item is empty on success. On failure the response is Nothing and the text
    ''' comes from the inner API exception, the web exception, or the shared blocked message.
    ''' </summary>
    Public Shared Function AttemptLogin(
            email As String,
            password As String
        ) As (Client.ApiResponse(Of LoginResponse), String)
        Try
            Dim response = BlackBoxAPI.authControllerApi.login(New AuthLogin(email, password))
            Return (response, "")
        Catch ex As Client.UserLoggedOutException
            ' The login call's logged-out exception is expected to wrap a BlackBoxApiException,
            ' and its message is what the user sees.
            Dim appex As Client.BlackBoxApiException = ex.InnerException
            Return (Nothing, appex.message)
        Catch ex As WebException
            Return (Nothing, ex.Message)
        Catch ex As Exception
            Return (Nothing, BlockedMessage)
        End Try
    End Function

    ''' <summary>
    ''' Unlike AmIAlreadyLoggedIn, this does not store its result in LoggedInUserContext. It returns
    ''' Nothing when the request fails.
    ''' </summary>
    Public Shared Function AttemptWhoAmi() As AppUserWithMoreDetailDTO
        Dim whoAmiWithMoreDetailResponse = ExceptionHandling.HandleRequest(
            Function() BlackBoxAPI.appUserControllerApi.WhoAmI(
                    "com.alririagps.blackboxapi.model.appuser.AppUserWithMoreDetailDTO"))

        ' check request 
        If Not whoAmiWithMoreDetailResponse.isSuccessful Then
            Return Nothing
        End If

        Return whoAmiWithMoreDetailResponse.getData
    End Function

    ''' <summary>
    ''' The server logout is skipped when Otl is set. In both cases LoggedInUserContext is left as
    ''' it was.
    ''' </summary>
    Public Shared Sub AttemptLogout()
        If Not LoggedInUserContext.Otl Then
            BlackBoxAPI.securityControllerApi.Logout()
        End If
    End Sub

    Public Shared Function LoggedInUserInitials() As String
        ' Takes the first character of each name, so "Ann" and "Lee" give "AL". An empty name
        ' makes Substring throw.
        Return $"{LoggedInUserContext.FirstName.Substring(0, 1)}{LoggedInUserContext.LastName.Substring(0, 1)}"
    End Function

    Public Shared Function LoggedInName() As String
        Return $"{LoggedInUserContext.FirstName} {LoggedInUserContext.LastName}"
    End Function

    ''' <summary>
    ''' Each flag is True when the subscription holds at least one module of the matching type, so
    ''' duplicate modules make no difference.
    ''' </summary>
    Public Shared Sub GetLicensedModules()
        ' pc = module id known that requires a subscription
        ' This should really happen in WhoAmI 
        Dim resp2 = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.subscriptionControllerApi.GetSubscriptionByCompanyId(LoggedInUserContext.Company.Id))
        If resp2.isSuccessful Then
            subscriptionModules = resp2.getData.Modules
            PHMappingContext = resp2.getData.Modules.FirstOrDefault(Function(m) m.ModuleType = ModuleDTO.ModuleTypeEnum.NUMBER_1) IsNot Nothing
            PKMappingContext = resp2.getData.Modules.FirstOrDefault(Function(m) m.ModuleType = ModuleDTO.ModuleTypeEnum.NUMBER_2) IsNot Nothing
            ConductivityContext = resp2.getData.Modules.FirstOrDefault(Function(m) m.ModuleType = ModuleDTO.ModuleTypeEnum.NUMBER_12) IsNot Nothing
            PCNModuleContext = resp2.getData.Modules.FirstOrDefault(Function(m) m.ModuleType = ModuleDTO.ModuleTypeEnum.NUMBER_11) IsNot Nothing
        End If
    End Sub

    Public Shared Function HasMappingModule() As Boolean
        ' ConductivityContext is not part of this test, so a subscription with only that module
        ' gives False.
        Return PHMappingContext OrElse PKMappingContext OrElse PCNModuleContext
    End Function

    Public Shared Sub FetchGroupSettings()
        Dim groupsettingsResponse = ExceptionHandling.HandleRequest(Of GroupSettingsDTO)(
            Function() BlackBoxAPI.groupControllerApi.GetGroupSettings(LoggedInUserContext.Group.Id))

        'check request 
        If Not groupsettingsResponse.isSuccessful Then
            GroupSettingsContext = Nothing
        Else
            GroupSettingsContext = groupsettingsResponse.getData
        End If
    End Sub

    ''' <summary>
    ''' The projected area is the account total minus currentArea plus areaToAdd. With a total of
    ''' 100, currentArea 10 and areaToAdd 25, the result is 115; against a FarmArea of 110 that is
    ''' over the limit, so the prompt shows and False is returned. Enterprise subscriptions skip the
    ''' check, and a failed request returns False.
    ''' </summary>
    Public Shared Function checkFieldsInSubscription(currentArea As Double, areaToAdd As Double) As Boolean
        Dim subscriptionResponse = ExceptionHandling.HandleRequest(Of SubscriptionDTO)(
                    Function() BlackBoxAPI.subscriptionControllerApi.GetSubscriptionByCompanyId(
                        LoggedInUserContext.Company.Id))

        If Not subscriptionResponse.isSuccessful Then
            Return False
        Else
            Dim subscriptionData As SubscriptionDTO = subscriptionResponse.getData
            If Not subscriptionData.Enterprise Then
                If subscriptionData.TotalFieldAreaInAccount - currentArea + areaToAdd > subscriptionData.FarmArea Then
                    Dim resp As MsgBoxResult = MessageBox.Show($"You have exceeded the maximum area allowed in your current BlackBox Core plan.{vbCrLf}{vbCrLf}Would you like to view your upgrade options now?", "Maximum field area reached", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If resp = DialogResult.Yes Then
                        Dim loggedInUserID As Long = LoggedInUserContext.Id
                        ' Opens the billing page with the user's id in the query string, using the
                        ' system's default handler for the URL.
                        Process.Start(BuildConfig.AdminPanelBasePath & "/billing/subscription?userId=" & loggedInUserID.ToString())
                    End If
                    Return False
                End If
            End If
            Return True
        End If
    End Function

    Public Shared Sub showUnlicensedWarning()
        Dim resp As MsgBoxResult = MessageBox.Show($"One or more new farms or fields have been added to your account which has caused either the maximum farm limit or maximum working area limit within your current Blackbox Core Plan to be exceeded.{vbCrLf}{vbCrLf}" &
            "Any farms or fields that have exceeded your plan limit will appear as inactive, and can only be deleted, or in the case of fields, transferred to another farm (if the working area limit is not exceeded)." &
            $"{vbCrLf}{vbCrLf}If you need to retain access to these affected farms or fields, please upgrade your Blackbox Core Plan. Would you like to do this now?", "Subscription Limit Reached", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If resp = DialogResult.Yes Then
            Dim loggedInUserID As Long = LoggedInUserContext.Id
            Process.Start(BuildConfig.AdminPanelBasePath & "/billing/subscription?userId=" & loggedInUserID.ToString())
        End If
        ' The flag is set after the dialog closes, so a No answer still counts as seen.
        seenUnlicensedWarning = True
    End Sub

    Public Shared Function overSubscriptionLimit() As Boolean
        Dim subscriptionData As SubscriptionDTO = AttemptGetSubscription()
        If subscriptionData Is Nothing Then
            Return False
        End If

        ' Both comparisons are strict, so an account exactly at its farm count or area limit is
        ' not over it. A failed fetch also gives False.
        Return subscriptionData.TotalFarmsInAccount > subscriptionData.Farms OrElse subscriptionData.TotalFieldAreaInAccount > subscriptionData.FarmArea
    End Function


    ' logic shared with mapping so it can be used elsewhere
    Public Shared Function getAccountLocationFromAddress() As PointLatLng
        ' Returns (0, 0) when there is no user or no main address to look up.
        If LoggedInUserContext Is Nothing OrElse LoggedInUserContext.Company.MainAddress Is Nothing Then
            Return New PointLatLng(0, 0)
        End If

        ' In Visual Basic a Nothing string compares equal to "", so a missing post code also falls
        ' back to the city.
        Dim addr As String = If(LoggedInUserContext.Company.MainAddress.PostCode = "", LoggedInUserContext.Company.MainAddress.City, LoggedInUserContext.Company.MainAddress.PostCode)

        ' Each call builds a new Google geocoder and makes a network request.
        Dim geoSvc As Geocoding.IGeocoder = New Geocoding.Google.GoogleGeocoder(BuildConfig.GoogleGeoCodeKey.ToString())
        Dim res As IEnumerable(Of Geocoding.Address) = geoSvc.Geocode(addr)
        ' When geocoding finds nothing, execution reaches the end of the function without a
        ' Return, and the caller gets the default value of PointLatLng.
        If res.Count > 0 Then
            Dim address As Geocoding.Address = res.First
            Dim coordinates As Geocoding.Location = address.Coordinates
            Return New PointLatLng(coordinates.Latitude, coordinates.Longitude)
        End If
    End Function

End Class
