/*
 * Manages a company's subscription through twelve operations, each addressed by the companyId path
 * value under /api/companies/{companyId}/subscription. A private builder turns each operation's
 * arguments into a RestSharp request, and four public variants send it through
 * Configuration.ApiClient. These variants return either Data alone or the whole ApiResponse,
 * synchronously or as a task. Modules, plan and users each have two operations that take the same
 * DTO type. One is a POST to a path ending in upcoming-invoice that returns an UpcomingInvoiceDTO,
 * and the other is a PUT to that path without the suffix that returns a string. The three portal
 * operations POST without a body and also return a string.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public partial class SubscriptionControllerApi : ISubscriptionControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SubscriptionControllerApi"/> class on the default configuration.
        /// </summary>
        public SubscriptionControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SubscriptionControllerApi"/> class with its own base path.
        /// </summary>
        public SubscriptionControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SubscriptionControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public SubscriptionControllerApi(Configuration configuration)
        {
            // A null configuration, as passed by the parameterless constructor, is swapped for
            // Configuration.Default. Each request then reaches ApiClient through this property.
            Configuration = configuration ?? Configuration.Default;
            // ExceptionFactory is captured from the configuration chosen here and is not refreshed
            // when Configuration is reassigned, so replacing one does not replace the other.
            ExceptionFactory = Configuration.DefaultExceptionFactory;
        }

        /// <summary>
        /// Gets or sets the configuration object
        /// </summary>
        public Configuration Configuration { get; set; }

        /// <summary>
        /// Provides a factory method hook for the creation of exceptions.
        /// </summary>
        public ExceptionFactory ExceptionFactory { get; set; }

        /// <summary>
        /// Gets the base path of the API client.
        /// </summary>
        public String GetBasePath()
        {
            // The returned text is the RestClient's BaseUrl from Configuration.ApiClient, not a
            // value read from Configuration directly.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Body stays null for the three portal POSTs and the two GETs. The create-subscription,
        /// upcoming-invoice and update builders pass their DTO.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Every synchronous call in this class funnels through here with its operation name and
        /// the current ExceptionFactory. None of them sets returnType.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// The asynchronous twin of Execute has no returnType parameter and forwards the caller's
        /// token untouched.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// POST with no body to billing-portal, where the company id is the only input. For
        /// example, companyId 42 targets /api/companies/42/subscription/billing-portal.
        /// </summary>
        private IRestRequest CreateBillingPortalRequest(long companyId)
            => NewRequest(Method.POST, "/api/companies/{companyId}/subscription/billing-portal")
                .Path("companyId", companyId);
        /// <summary>
        /// Data is deserialized as a string, and this method returns it without further processing.
        /// </summary>
        public string CreateBillingPortal(long companyId)
            => CreateBillingPortalWithHttpInfo(companyId).Data;
        public ApiResponse<string> CreateBillingPortalWithHttpInfo(long companyId)
            => Execute<string>("CreateBillingPortal", CreateBillingPortalRequest(companyId));
        /// <summary>
        /// Builds the request synchronously, then awaits with ConfigureAwait(false) before reading
        /// Data, so no synchronization context is needed to finish.
        /// </summary>
        public async Task<string> CreateBillingPortalAsync(long companyId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("CreateBillingPortal", CreateBillingPortalRequest(companyId), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// This method is not async, so an exception from building the request is thrown here
        /// rather than inside the returned task.
        /// </summary>
        public Task<ApiResponse<string>> CreateBillingPortalWithHttpInfoAsync(long companyId, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("CreateBillingPortal", CreateBillingPortalRequest(companyId), cancellationToken);

        /// <summary>
        /// The cancellation portal uses the same bodiless POST as billing-portal, differing only in
        /// the last path segment.
        /// </summary>
        private IRestRequest CreateCancellationPortalRequest(long companyId)
            => NewRequest(Method.POST, "/api/companies/{companyId}/subscription/cancellation-portal")
                .Path("companyId", companyId);
        /// <summary>
        /// Like the billing portal call, this returns the string from Data of the POST response.
        /// </summary>
        public string CreateCancellationPortal(long companyId)
            => CreateCancellationPortalWithHttpInfo(companyId).Data;
        public ApiResponse<string> CreateCancellationPortalWithHttpInfo(long companyId)
            => Execute<string>("CreateCancellationPortal", CreateCancellationPortalRequest(companyId));
        public async Task<string> CreateCancellationPortalAsync(long companyId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("CreateCancellationPortal", CreateCancellationPortalRequest(companyId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> CreateCancellationPortalWithHttpInfoAsync(long companyId, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("CreateCancellationPortal", CreateCancellationPortalRequest(companyId), cancellationToken);

        /// <summary>
        /// POST to the subscription path itself with the NewSubscriptionDTO as body.
        /// GetSubscriptionByCompanyId uses the same URL with GET.
        /// </summary>
        private IRestRequest CreateCompanySubscriptionRequest(long companyId, NewSubscriptionDTO newSubscriptionDTO)
            => NewRequest(Method.POST, "/api/companies/{companyId}/subscription", newSubscriptionDTO)
                .Path("companyId", companyId);
        /// <summary>
        /// Returns the string from Data, not a SubscriptionDTO. The subscription itself is read
        /// through GetSubscriptionByCompanyId.
        /// </summary>
        public string CreateCompanySubscription(long companyId, NewSubscriptionDTO newSubscriptionDTO)
            => CreateCompanySubscriptionWithHttpInfo(companyId, newSubscriptionDTO).Data;
        public ApiResponse<string> CreateCompanySubscriptionWithHttpInfo(long companyId, NewSubscriptionDTO newSubscriptionDTO)
            => Execute<string>("CreateCompanySubscription", CreateCompanySubscriptionRequest(companyId, newSubscriptionDTO));
        public async Task<string> CreateCompanySubscriptionAsync(long companyId, NewSubscriptionDTO newSubscriptionDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("CreateCompanySubscription", CreateCompanySubscriptionRequest(companyId, newSubscriptionDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> CreateCompanySubscriptionWithHttpInfoAsync(long companyId, NewSubscriptionDTO newSubscriptionDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("CreateCompanySubscription", CreateCompanySubscriptionRequest(companyId, newSubscriptionDTO), cancellationToken);

        /// <summary>
        /// The third bodiless portal POST, this one to payment-method-portal, with companyId as the
        /// only input.
        /// </summary>
        private IRestRequest CreateManagePaymentMethodPortalRequest(long companyId)
            => NewRequest(Method.POST, "/api/companies/{companyId}/subscription/payment-method-portal")
                .Path("companyId", companyId);
        public string CreateManagePaymentMethodPortal(long companyId)
            => CreateManagePaymentMethodPortalWithHttpInfo(companyId).Data;
        public ApiResponse<string> CreateManagePaymentMethodPortalWithHttpInfo(long companyId)
            => Execute<string>("CreateManagePaymentMethodPortal", CreateManagePaymentMethodPortalRequest(companyId));
        public async Task<string> CreateManagePaymentMethodPortalAsync(long companyId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("CreateManagePaymentMethodPortal", CreateManagePaymentMethodPortalRequest(companyId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> CreateManagePaymentMethodPortalWithHttpInfoAsync(long companyId, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("CreateManagePaymentMethodPortal", CreateManagePaymentMethodPortalRequest(companyId), cancellationToken);

        /// <summary>
        /// GET with no body under subscription/payment-methods. The response is deserialized as a
        /// list of PaymentMethodDTO.
        /// </summary>
        private IRestRequest GetPaymentMethodsForSubscriptionRequest(long companyId)
            => NewRequest(Method.GET, "/api/companies/{companyId}/subscription/payment-methods")
                .Path("companyId", companyId);
        public List<PaymentMethodDTO> GetPaymentMethodsForSubscription(long companyId)
            => GetPaymentMethodsForSubscriptionWithHttpInfo(companyId).Data;
        public ApiResponse<List<PaymentMethodDTO>> GetPaymentMethodsForSubscriptionWithHttpInfo(long companyId)
            => Execute<List<PaymentMethodDTO>>("GetPaymentMethodsForSubscription", GetPaymentMethodsForSubscriptionRequest(companyId));
        /// <summary>
        /// Awaits the list without capturing the caller's context and returns Data alone.
        /// </summary>
        public async Task<List<PaymentMethodDTO>> GetPaymentMethodsForSubscriptionAsync(long companyId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<PaymentMethodDTO>>("GetPaymentMethodsForSubscription", GetPaymentMethodsForSubscriptionRequest(companyId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<PaymentMethodDTO>>> GetPaymentMethodsForSubscriptionWithHttpInfoAsync(long companyId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<PaymentMethodDTO>>("GetPaymentMethodsForSubscription", GetPaymentMethodsForSubscriptionRequest(companyId), cancellationToken);

        /// <summary>
        /// GET on the same URL that CreateCompanySubscription POSTs to, so the verb alone separates
        /// reading from creating.
        /// </summary>
        private IRestRequest GetSubscriptionByCompanyIdRequest(long companyId)
            => NewRequest(Method.GET, "/api/companies/{companyId}/subscription")
                .Path("companyId", companyId);
        public SubscriptionDTO GetSubscriptionByCompanyId(long companyId)
            => GetSubscriptionByCompanyIdWithHttpInfo(companyId).Data;
        /// <summary>
        /// Returns the full ApiResponse whose Data is the SubscriptionDTO for that company.
        /// </summary>
        public ApiResponse<SubscriptionDTO> GetSubscriptionByCompanyIdWithHttpInfo(long companyId)
            => Execute<SubscriptionDTO>("GetSubscriptionByCompanyId", GetSubscriptionByCompanyIdRequest(companyId));
        public async Task<SubscriptionDTO> GetSubscriptionByCompanyIdAsync(long companyId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<SubscriptionDTO>("GetSubscriptionByCompanyId", GetSubscriptionByCompanyIdRequest(companyId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<SubscriptionDTO>> GetSubscriptionByCompanyIdWithHttpInfoAsync(long companyId, CancellationToken cancellationToken = default)
            => ExecuteAsync<SubscriptionDTO>("GetSubscriptionByCompanyId", GetSubscriptionByCompanyIdRequest(companyId), cancellationToken);

        /// <summary>
        /// Despite the Get prefix, this is a POST that carries the UpdateSubscriptionModulesDTO in
        /// its body. Its URL is the modules update path plus /upcoming-invoice.
        /// </summary>
        private IRestRequest GetUpcomingInvoiceSubscriptionModulesRequest(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO)
            => NewRequest(Method.POST, "/api/companies/{companyId}/subscription/modules/upcoming-invoice", updateSubscriptionModulesDTO)
                .Path("companyId", companyId);
        /// <summary>
        /// Takes the same DTO type as UpdateSubscriptionModules, so one object can be passed to
        /// this call and then to the update. The result is an UpcomingInvoiceDTO rather than a
        /// string.
        /// </summary>
        public UpcomingInvoiceDTO GetUpcomingInvoiceSubscriptionModules(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO)
            => GetUpcomingInvoiceSubscriptionModulesWithHttpInfo(companyId, updateSubscriptionModulesDTO).Data;
        public ApiResponse<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionModulesWithHttpInfo(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO)
            => Execute<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionModules", GetUpcomingInvoiceSubscriptionModulesRequest(companyId, updateSubscriptionModulesDTO));
        public async Task<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionModulesAsync(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionModules", GetUpcomingInvoiceSubscriptionModulesRequest(companyId, updateSubscriptionModulesDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<UpcomingInvoiceDTO>> GetUpcomingInvoiceSubscriptionModulesWithHttpInfoAsync(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionModules", GetUpcomingInvoiceSubscriptionModulesRequest(companyId, updateSubscriptionModulesDTO), cancellationToken);

        /// <summary>
        /// The plan counterpart of the modules invoice builder: a POST with
        /// UpdateSubscriptionPlanDTO as body to plan/upcoming-invoice.
        /// </summary>
        private IRestRequest GetUpcomingInvoiceSubscriptionPlanRequest(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO)
            => NewRequest(Method.POST, "/api/companies/{companyId}/subscription/plan/upcoming-invoice", updateSubscriptionPlanDTO)
                .Path("companyId", companyId);
        /// <summary>
        /// Accepts the DTO type that UpdateSubscriptionPlan also takes, and returns the
        /// UpcomingInvoiceDTO from Data.
        /// </summary>
        public UpcomingInvoiceDTO GetUpcomingInvoiceSubscriptionPlan(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO)
            => GetUpcomingInvoiceSubscriptionPlanWithHttpInfo(companyId, updateSubscriptionPlanDTO).Data;
        public ApiResponse<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionPlanWithHttpInfo(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO)
            => Execute<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionPlan", GetUpcomingInvoiceSubscriptionPlanRequest(companyId, updateSubscriptionPlanDTO));
        public async Task<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionPlanAsync(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionPlan", GetUpcomingInvoiceSubscriptionPlanRequest(companyId, updateSubscriptionPlanDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<UpcomingInvoiceDTO>> GetUpcomingInvoiceSubscriptionPlanWithHttpInfoAsync(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionPlan", GetUpcomingInvoiceSubscriptionPlanRequest(companyId, updateSubscriptionPlanDTO), cancellationToken);

        /// <summary>
        /// The users counterpart: a POST with UpdateSubscriptionUsersDTO as body to
        /// users/upcoming-invoice.
        /// </summary>
        private IRestRequest GetUpcomingInvoiceSubscriptionUsersRequest(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO)
            => NewRequest(Method.POST, "/api/companies/{companyId}/subscription/users/upcoming-invoice", updateSubscriptionUsersDTO)
                .Path("companyId", companyId);
        /// <summary>
        /// Shares its DTO type with UpdateSubscriptionUsers and returns the deserialized
        /// UpcomingInvoiceDTO.
        /// </summary>
        public UpcomingInvoiceDTO GetUpcomingInvoiceSubscriptionUsers(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO)
            => GetUpcomingInvoiceSubscriptionUsersWithHttpInfo(companyId, updateSubscriptionUsersDTO).Data;
        public ApiResponse<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionUsersWithHttpInfo(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO)
            => Execute<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionUsers", GetUpcomingInvoiceSubscriptionUsersRequest(companyId, updateSubscriptionUsersDTO));
        public async Task<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionUsersAsync(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionUsers", GetUpcomingInvoiceSubscriptionUsersRequest(companyId, updateSubscriptionUsersDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<UpcomingInvoiceDTO>> GetUpcomingInvoiceSubscriptionUsersWithHttpInfoAsync(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<UpcomingInvoiceDTO>("GetUpcomingInvoiceSubscriptionUsers", GetUpcomingInvoiceSubscriptionUsersRequest(companyId, updateSubscriptionUsersDTO), cancellationToken);

        /// <summary>
        /// PUT to subscription/modules with the same DTO type that the modules upcoming-invoice
        /// POST accepts. The response Data is returned as a string.
        /// </summary>
        private IRestRequest UpdateSubscriptionModulesRequest(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/subscription/modules", updateSubscriptionModulesDTO)
                .Path("companyId", companyId);
        /// <summary>
        /// Unlike its upcoming-invoice partner, this returns a string, not an invoice DTO.
        /// </summary>
        public string UpdateSubscriptionModules(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO)
            => UpdateSubscriptionModulesWithHttpInfo(companyId, updateSubscriptionModulesDTO).Data;
        public ApiResponse<string> UpdateSubscriptionModulesWithHttpInfo(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO)
            => Execute<string>("UpdateSubscriptionModules", UpdateSubscriptionModulesRequest(companyId, updateSubscriptionModulesDTO));
        public async Task<string> UpdateSubscriptionModulesAsync(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("UpdateSubscriptionModules", UpdateSubscriptionModulesRequest(companyId, updateSubscriptionModulesDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> UpdateSubscriptionModulesWithHttpInfoAsync(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("UpdateSubscriptionModules", UpdateSubscriptionModulesRequest(companyId, updateSubscriptionModulesDTO), cancellationToken);

        /// <summary>
        /// PUT to subscription/plan. Its URL is the plan invoice path without /upcoming-invoice,
        /// and its body has the same type.
        /// </summary>
        private IRestRequest UpdateSubscriptionPlanRequest(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/subscription/plan", updateSubscriptionPlanDTO)
                .Path("companyId", companyId);
        /// <summary>
        /// Returns Data as a string, like the other two subscription updates.
        /// </summary>
        public string UpdateSubscriptionPlan(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO)
            => UpdateSubscriptionPlanWithHttpInfo(companyId, updateSubscriptionPlanDTO).Data;
        public ApiResponse<string> UpdateSubscriptionPlanWithHttpInfo(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO)
            => Execute<string>("UpdateSubscriptionPlan", UpdateSubscriptionPlanRequest(companyId, updateSubscriptionPlanDTO));
        public async Task<string> UpdateSubscriptionPlanAsync(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("UpdateSubscriptionPlan", UpdateSubscriptionPlanRequest(companyId, updateSubscriptionPlanDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> UpdateSubscriptionPlanWithHttpInfoAsync(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("UpdateSubscriptionPlan", UpdateSubscriptionPlanRequest(companyId, updateSubscriptionPlanDTO), cancellationToken);

        /// <summary>
        /// PUT to subscription/users, the users invoice path minus its suffix, with
        /// UpdateSubscriptionUsersDTO as body.
        /// </summary>
        private IRestRequest UpdateSubscriptionUsersRequest(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/subscription/users", updateSubscriptionUsersDTO)
                .Path("companyId", companyId);
        public string UpdateSubscriptionUsers(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO)
            => UpdateSubscriptionUsersWithHttpInfo(companyId, updateSubscriptionUsersDTO).Data;
        public ApiResponse<string> UpdateSubscriptionUsersWithHttpInfo(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO)
            => Execute<string>("UpdateSubscriptionUsers", UpdateSubscriptionUsersRequest(companyId, updateSubscriptionUsersDTO));
        /// <summary>
        /// Builds the users update request, awaits it without capturing the context, and returns
        /// the string in Data.
        /// </summary>
        public async Task<string> UpdateSubscriptionUsersAsync(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("UpdateSubscriptionUsers", UpdateSubscriptionUsersRequest(companyId, updateSubscriptionUsersDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ExecuteAsync task directly, so exceptions from building the request escape
        /// synchronously, while the response, including its string Data, arrives when the task
        /// completes.
        /// </summary>
        public Task<ApiResponse<string>> UpdateSubscriptionUsersWithHttpInfoAsync(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("UpdateSubscriptionUsers", UpdateSubscriptionUsersRequest(companyId, updateSubscriptionUsersDTO), cancellationToken);
    }
}
