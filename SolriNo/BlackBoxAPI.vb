Imports Alriria.BlackBoxAPI.Client.Api
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.BlackBoxAPI.Client.Client

''' <summary>
''' One shared client per service area, so every form that uses an area goes through the same
''' instance.
''' </summary>
Public Class BlackBoxAPI
    ''' <summary>
    ''' Only this client gets an explicit configuration argument. The cast picks the constructor
    ''' overload that takes a Configuration.
    ''' </summary>
    Public Shared authControllerApi As AuthControllerApi = New AuthControllerApi(CType(Nothing, Configuration))
    ''' <summary>
    ''' Each remaining client is built with its parameterless constructor. All of these shared
    ''' fields are initialised together, in declaration order, the first time any shared member of
    ''' BlackBoxAPI is used, and a call to buildConfiguration counts as such a use.
    ''' </summary>
    Public Shared appUserControllerApi As AppUserControllerApi = New AppUserControllerApi()
    ''' <summary>
    ''' Leaving off the empty parentheses makes no difference, since VB calls the same parameterless
    ''' constructor either way.
    ''' </summary>
    Public Shared companyControllerApi As CompanyControllerApi = New CompanyControllerApi
    Public Shared customerControllerApi As CustomerControllerApi = New CustomerControllerApi()
    Public Shared groupControllerApi As GroupControllerApi = New GroupControllerApi()
    Public Shared productControllerApi As ProductControllerApi = New ProductControllerApi()
    Public Shared registrationControllerApi As RegistrationControllerApi = New RegistrationControllerApi()
    Public Shared securityControllerApi As SecurityControllerApi = New SecurityControllerApi()
    Public Shared stripeControllerApi As StripeControllerApi = New StripeControllerApi()
    Public Shared subscriptionControllerApi As SubscriptionControllerApi = New SubscriptionControllerApi()
    Public Shared teamControllerApi As TeamControllerApi = New TeamControllerApi()
    ''' <summary>
    ''' The field name drops the Cloud prefix of its type, so search for CloudStorageControllerApi
    ''' to find the type and for storageControllerApi to find its uses.
    ''' </summary>
    Public Shared storageControllerApi As CloudStorageControllerApi = New CloudStorageControllerApi()
    Public Shared farmControllerApi As FarmControllerApi = New FarmControllerApi()
    Public Shared fieldControllerApi As FieldControllerApi = New FieldControllerApi()
    ''' <summary>
    ''' This field and the next two have exactly their type's name, so callers write
    ''' BlackBoxAPI.MapControllerApi, for example, to reach the shared instance rather than the
    ''' type.
    ''' </summary>
    Public Shared CountryRegionControllerApi As CountryRegionControllerApi = New CountryRegionControllerApi()
    Public Shared MapControllerApi As MapControllerApi = New MapControllerApi()
    Public Shared JobControllerApi As JobControllerApi = New JobControllerApi()
    Public Shared operationControllerApi As OperationControllerApi = New OperationControllerApi()
    Public Shared machineControllerApi As MachineControllerApi = New MachineControllerApi()
    Public Shared inputProductControllerApi As InputProductControllerApi = New InputProductControllerApi()
    Public Shared phControllerApi As PhControllerApi = New PhControllerApi()
    Public Shared vrtControllerApi As VrtControllerApi = New VrtControllerApi()
    Public Shared soilAnalysisTemplateControllerApi As SoilAnalysisTemplateControllerApi = New SoilAnalysisTemplateControllerApi()
    Public Shared testItemControllerApi As TestItemControllerApi = New TestItemControllerApi()
    Public Shared sampleResultControllerApi As SampleResultControllerApi = New SampleResultControllerApi()
    Public Shared reportSummaryControllerApi As ReportSummaryControllerApi = New ReportSummaryControllerApi()
    ''' <summary>
    ''' Unlike its neighbours, this field has no Api suffix, and alririaAdminApi and dataShareApi
    ''' below also shorten their type's name.
    ''' </summary>
    Public Shared soilBandController As SoilBandControllerApi = New SoilBandControllerApi()
    Public Shared jobUserAllocationControllerApi As JobUserAllocationControllerApi = New JobUserAllocationControllerApi()
    Public Shared cropControllerApi As CropControllerApi = New CropControllerApi()
    Public Shared alririaAdminApi As AlririaAdminControllerApi = New AlririaAdminControllerApi()
    Public Shared dataShareApi As DataShareControllerApi = New DataShareControllerApi()
    Public Shared customerShareAttributesControllerApi As CustomerShareAttributesControllerApi = New CustomerShareAttributesControllerApi()
    Public Shared farmShareAttributesControllerApi As FarmShareAttributesControllerApi = New FarmShareAttributesControllerApi()
    Public Shared fieldShareAttributesControllerApi As FieldShareAttributesControllerApi = New FieldShareAttributesControllerApi()

    ''' <summary>
    ''' Sets the base path and cookie container on the shared default configuration. Call this
    ''' before making requests that rely on that base path.
    ''' </summary>
    Public Shared Sub buildConfiguration(basePath As String)
        ' CType throws InvalidCastException if Default holds some other Configuration type, so
        ' both shared methods here depend on it being a GlobalConfiguration.
        Dim config As GlobalConfiguration = CType(GlobalConfiguration.Default, GlobalConfiguration)
        config.setBasePath(basePath)
        ' This runs after setBasePath on every call, so calling buildConfiguration again repeats
        ' the cookie setup on the same shared object.
        config.setupCookieContainer()
    End Sub

    ''' <summary>
    ''' Returns the client held by the same default configuration that buildConfiguration changes.
    ''' </summary>
    Public Shared Function getApiClient() As ApiClient
        ' Nothing is set up here, so calling this before buildConfiguration returns the client of
        ' a default configuration that buildConfiguration has not yet changed.
        Return CType(GlobalConfiguration.Default, GlobalConfiguration).ApiClient
    End Function


End Class
