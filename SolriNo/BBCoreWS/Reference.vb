' Configures a SOAP HTTP client whose endpoint address comes from application settings and which
' exposes a completion event for each asynchronous operation. The constructor, the Url setter and
' the UseDefaultCredentials setter share one private flag recording whether the credential choice
' was made by a caller. For a local file-system address the constructor enables default
' credentials automatically, and moving later to a non-local address undoes only that automatic
' choice.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BBCoreWS
    
    Partial Public Class BlackBoxCore
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' False only when the constructor enabled default credentials for a local address and no
        ''' caller has assigned them since; the Url setter reads it to decide whether it may undo
        ''' that choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.BlackBox_Core_BBCoreWS_BlackBoxCore
            ' A local address gets default credentials without the caller asking, so the flag is
            ' left False to mark the choice as automatic.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address nothing was chosen automatically, so the flag is True
                ' and the Url setter will never reset credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: constructed with a local path, credentials are auto-enabled; assigning
                ' a remote URL turns them off, while assigning another local path, or having set
                ' credentials explicitly, leaves them unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, bypassing the shadowing setter, so the
                    ' flag stays False and the setting still counts as automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even to the current value, marks the setting explicit, so
                ' later Url changes leave it untouched.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event EditFieldCompleted As EditFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetNumOfJobsForFarmCompleted As GetNumOfJobsForFarmCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteFarmCompleted As DeleteFarmCompletedEventHandler
        
        '''<remarks/>
        Public Event GetNumOfJobsForCustomerCompleted As GetNumOfJobsForCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteCustomerCompleted As DeleteCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event MoveSingleJobToNewFieldCompleted As MoveSingleJobToNewFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event MoveJobsToNewFieldCompleted As MoveJobsToNewFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event MoveJobToFieldCompleted As MoveJobToFieldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfLogFilesCompleted As GetListOfLogFilesCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteLogFileCompleted As DeleteLogFileCompletedEventHandler
        
        '''<remarks/>
        Public Event EditJobDetailsCompleted As EditJobDetailsCompletedEventHandler
        
        '''<remarks/>
        Public Event EditJobDetailsNewCompleted As EditJobDetailsNewCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfMasterRecordFilesCompleted As GetListOfMasterRecordFilesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListOfScoutFilesCompleted As GetListOfScoutFilesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMasterRecordFileCompleted As GetMasterRecordFileCompletedEventHandler
        
        '''<remarks/>
        Public Event GetScoutFileCompleted As GetScoutFileCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckForCorruptZipFilesCompleted As CheckForCorruptZipFilesCompletedEventHandler
        
        '''<remarks/>
        Public Event ChecLastLogFileCompleted As ChecLastLogFileCompletedEventHandler
        
        '''<remarks/>
        Public Event SetCustomerSyncCompleted As SetCustomerSyncCompletedEventHandler
        
        '''<remarks/>
        Public Event SetFarmSyncCompleted As SetFarmSyncCompletedEventHandler
        
        '''<remarks/>
        Public Event SetFieldSyncCompleted As SetFieldSyncCompletedEventHandler
        
    End Class
    
End Namespace
