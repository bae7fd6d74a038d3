using System.Collections.Generic;
using System.Threading.Tasks;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public partial interface ISubscriptionControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>string</returns>
        string CreateBillingPortal(long companyId);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> CreateBillingPortalWithHttpInfo(long companyId);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>string</returns>
        string CreateCancellationPortal(long companyId);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> CreateCancellationPortalWithHttpInfo(long companyId);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newSubscriptionDTO"></param>
        /// <returns>string</returns>
        string CreateCompanySubscription(long companyId, NewSubscriptionDTO newSubscriptionDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newSubscriptionDTO"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> CreateCompanySubscriptionWithHttpInfo(long companyId, NewSubscriptionDTO newSubscriptionDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>string</returns>
        string CreateManagePaymentMethodPortal(long companyId);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> CreateManagePaymentMethodPortalWithHttpInfo(long companyId);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>List&lt;PaymentMethodDTO&gt;</returns>
        List<PaymentMethodDTO> GetPaymentMethodsForSubscription(long companyId);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>ApiResponse of List&lt;PaymentMethodDTO&gt;</returns>
        ApiResponse<List<PaymentMethodDTO>> GetPaymentMethodsForSubscriptionWithHttpInfo(long companyId);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>SubscriptionDTO</returns>
        SubscriptionDTO GetSubscriptionByCompanyId(long companyId);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <returns>ApiResponse of SubscriptionDTO</returns>
        ApiResponse<SubscriptionDTO> GetSubscriptionByCompanyIdWithHttpInfo(long companyId);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionModulesDTO"></param>
        /// <returns>UpcomingInvoiceDTO</returns>
        UpcomingInvoiceDTO GetUpcomingInvoiceSubscriptionModules(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionModulesDTO"></param>
        /// <returns>ApiResponse of UpcomingInvoiceDTO</returns>
        ApiResponse<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionModulesWithHttpInfo(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionPlanDTO"></param>
        /// <returns>UpcomingInvoiceDTO</returns>
        UpcomingInvoiceDTO GetUpcomingInvoiceSubscriptionPlan(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionPlanDTO"></param>
        /// <returns>ApiResponse of UpcomingInvoiceDTO</returns>
        ApiResponse<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionPlanWithHttpInfo(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionUsersDTO"></param>
        /// <returns>UpcomingInvoiceDTO</returns>
        UpcomingInvoiceDTO GetUpcomingInvoiceSubscriptionUsers(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionUsersDTO"></param>
        /// <returns>ApiResponse of UpcomingInvoiceDTO</returns>
        ApiResponse<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionUsersWithHttpInfo(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionModulesDTO"></param>
        /// <returns>string</returns>
        string UpdateSubscriptionModules(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionModulesDTO"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> UpdateSubscriptionModulesWithHttpInfo(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionPlanDTO"></param>
        /// <returns>string</returns>
        string UpdateSubscriptionPlan(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionPlanDTO"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> UpdateSubscriptionPlanWithHttpInfo(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionUsersDTO"></param>
        /// <returns>string</returns>
        string UpdateSubscriptionUsers(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionUsersDTO"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> UpdateSubscriptionUsersWithHttpInfo(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO);
        #endregion Synchronous Operations

        #region Asynchronous Operations
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> CreateBillingPortalAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> CreateBillingPortalWithHttpInfoAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> CreateCancellationPortalAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> CreateCancellationPortalWithHttpInfoAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newSubscriptionDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> CreateCompanySubscriptionAsync(long companyId, NewSubscriptionDTO newSubscriptionDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newSubscriptionDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> CreateCompanySubscriptionWithHttpInfoAsync(long companyId, NewSubscriptionDTO newSubscriptionDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> CreateManagePaymentMethodPortalAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> CreateManagePaymentMethodPortalWithHttpInfoAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;PaymentMethodDTO&gt;</returns>
        System.Threading.Tasks.Task<List<PaymentMethodDTO>> GetPaymentMethodsForSubscriptionAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;PaymentMethodDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<PaymentMethodDTO>>> GetPaymentMethodsForSubscriptionWithHttpInfoAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of SubscriptionDTO</returns>
        System.Threading.Tasks.Task<SubscriptionDTO> GetSubscriptionByCompanyIdAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (SubscriptionDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<SubscriptionDTO>> GetSubscriptionByCompanyIdWithHttpInfoAsync(long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionModulesDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of UpcomingInvoiceDTO</returns>
        System.Threading.Tasks.Task<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionModulesAsync(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionModulesDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (UpcomingInvoiceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<UpcomingInvoiceDTO>> GetUpcomingInvoiceSubscriptionModulesWithHttpInfoAsync(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionPlanDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of UpcomingInvoiceDTO</returns>
        System.Threading.Tasks.Task<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionPlanAsync(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionPlanDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (UpcomingInvoiceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<UpcomingInvoiceDTO>> GetUpcomingInvoiceSubscriptionPlanWithHttpInfoAsync(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionUsersDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of UpcomingInvoiceDTO</returns>
        System.Threading.Tasks.Task<UpcomingInvoiceDTO> GetUpcomingInvoiceSubscriptionUsersAsync(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionUsersDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (UpcomingInvoiceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<UpcomingInvoiceDTO>> GetUpcomingInvoiceSubscriptionUsersWithHttpInfoAsync(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionModulesDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> UpdateSubscriptionModulesAsync(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionModulesDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> UpdateSubscriptionModulesWithHttpInfoAsync(long companyId, UpdateSubscriptionModulesDTO updateSubscriptionModulesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionPlanDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> UpdateSubscriptionPlanAsync(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionPlanDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> UpdateSubscriptionPlanWithHttpInfoAsync(long companyId, UpdateSubscriptionPlanDTO updateSubscriptionPlanDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionUsersDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> UpdateSubscriptionUsersAsync(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="updateSubscriptionUsersDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> UpdateSubscriptionUsersWithHttpInfoAsync(long companyId, UpdateSubscriptionUsersDTO updateSubscriptionUsersDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        #endregion Asynchronous Operations
    }
}
