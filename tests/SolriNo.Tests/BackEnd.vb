Imports System.IO
Imports System.Reflection
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The stand-in back-end, started once in this process on a free port, with the program's REST
''' client (the Debug base URL) and its SOAP proxies (My.Settings) pointed at it.
''' </summary>
Public Module BackEnd

    Private _server As BlackBoxServer.BlackBoxServer

    Public ReadOnly Property Server As BlackBoxServer.BlackBoxServer
        Get
            If _server Is Nothing Then
                _server = BlackBoxServer.BlackBoxServer.StartOnFreePort(Path.Combine(Path.GetTempPath(), "solrino_server_" & Guid.NewGuid().ToString("N")))
                Dim url = _server.Url.TrimEnd("/"c)
                GetType(CoreSecurity).GetField("localEnvUrl", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, url)
                BlackBoxAPI.buildConfiguration(CoreSecurity.getBaseURLPath)
                For Each service In {"BBCoreWS_BlackBoxCore", "BlackBoxWS_BlackBox", "RecordingWS_Recording", "ReportingWS_Reporting", "DataExchangeImportExport_DataExchangeImportExport"}
                    SolriNo.My.MySettings.Default("BlackBox_Core_" & service) = url & "/" & service.Substring(service.IndexOf("_"c) + 1) & ".asmx"
                Next
                SolriNo.My.MySettings.Default("RPAWSBaseURL") = url & "/rpa"
                ' The program names its folder both "Alriria" and "alriria" (one folder on Windows): here one is a link to the other.
                Dim appData = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                Directory.CreateDirectory(Path.Combine(appData, "Alriria"))
                Process.Start(New ProcessStartInfo("sh", "-c ""[ -e alriria ] || ln -s Alriria alriria""") With {.WorkingDirectory = appData, .UseShellExecute = False}).WaitForExit()
            End If
            Return _server
        End Get
    End Property

    ''' <summary>
    ''' Makes a new account (its first sign-in creates its company) and, unless unpaid is asked for,
    ''' sets the company's subscription paid (all modules) by the test's own call and signs in through
    ''' the program's sign-in form, which hands the account on to the SOAP services; then loads the
    ''' licensed modules as the start does. An unpaid account stays signed in without the form.
    ''' </summary>
    Public Function SignIn(Optional paid As Boolean = True) As AppUserWithMoreDetailDTO
        Dim s = Server
        Dim email = "user" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@farm.example"
        Assert.NotNull(CoreSecurity.AttemptLogin(email, "secret").Item1)
        Dim who = CoreSecurity.AttemptWhoAmi()
        CoreSecurity.LoggedInUserContext = who
        If paid Then
            s.SetPaidSubscription(who.Company.Id, 1, 2, 11, 12)
            CoreSecurity.AttemptLogout()
            Dialogs.OnShown(Of LoginForm)(Sub(form)
                                              form.EmailInput.Text = email
                                              form.PasswordInput.Text = "secret"
                                              form.LoginButton.PerformClick()
                                          End Sub)
            SolriNo.My.MyProject.Forms.LoginForm.ShowDialog()
            ' The context above is set for the logout, so the form's sign-in shows in the account it keeps for the SOAP side.
            Assert.Equal(email, SolriNo.Settings.username)
        End If
        CoreSecurity.GetLicensedModules()
        CoreSecurity.FetchGroupSettings()
        ' The SOAP proxies are made once and may be made (Mono) before the server above set their URLs.
        Dim settings = SolriNo.My.MySettings.Default
        EndPoints.GetBlackBoxCoreService().Url = settings.BlackBox_Core_BBCoreWS_BlackBoxCore
        EndPoints.GetBlackBoxService().Url = settings.BlackBox_Core_BlackBoxWS_BlackBox
        EndPoints.GetRecordingService().Url = settings.BlackBox_Core_RecordingWS_Recording
        EndPoints.GetReportingService().Url = settings.BlackBox_Core_ReportingWS_Reporting
        Return who
    End Function

    ''' <summary>Shows the main window as the start does, answering its sign-in dialog.</summary>
    Public Function OpenMain() As frmMain
        AnswerStart()
        Dim main = SolriNo.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

End Module
