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
    public interface IProductControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// getAllModules
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>List&lt;ProductDTO&gt;</returns>
        List<ProductDTO> GetAllModules();

        /// <summary>
        /// getAllModules
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of List&lt;ProductDTO&gt;</returns>
        ApiResponse<List<ProductDTO>> GetAllModulesWithHttpInfo();
        /// <summary>
        /// getAllModulesByPlanPriceId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="planId"></param>
        /// <param name="interval"></param>
        /// <returns>List&lt;ProductWithPricesDTO&gt;</returns>
        List<ProductWithPricesDTO> GetAllModulesByPlanPriceId(string planId, string interval);

        /// <summary>
        /// getAllModulesByPlanPriceId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="planId"></param>
        /// <param name="interval"></param>
        /// <returns>ApiResponse of List&lt;ProductWithPricesDTO&gt;</returns>
        ApiResponse<List<ProductWithPricesDTO>> GetAllModulesByPlanPriceIdWithHttpInfo(string planId, string interval);
        /// <summary>
        /// getAllPlans
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>List&lt;ProductWithPricesDTO&gt;</returns>
        List<ProductWithPricesDTO> GetAllPlans();

        /// <summary>
        /// getAllPlans
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of List&lt;ProductWithPricesDTO&gt;</returns>
        ApiResponse<List<ProductWithPricesDTO>> GetAllPlansWithHttpInfo();
        /// <summary>
        /// getAllUserPrices
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>UserPricesDTO</returns>
        UserPricesDTO GetAllUserPrices();

        /// <summary>
        /// getAllUserPrices
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of UserPricesDTO</returns>
        ApiResponse<UserPricesDTO> GetAllUserPricesWithHttpInfo();
        /// <summary>
        /// getPriceById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="priceId"></param>
        /// <returns>PriceDTO</returns>
        PriceDTO GetPriceById(string priceId);

        /// <summary>
        /// getPriceById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="priceId"></param>
        /// <returns>ApiResponse of PriceDTO</returns>
        ApiResponse<PriceDTO> GetPriceByIdWithHttpInfo(string priceId);
        /// <summary>
        /// getTrialPlan
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ProductDTO</returns>
        ProductDTO GetTrialPlan();

        /// <summary>
        /// getTrialPlan
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of ProductDTO</returns>
        ApiResponse<ProductDTO> GetTrialPlanWithHttpInfo();
        /// <summary>
        /// getUserPriceForPlanPrice
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="planId"></param>
        /// <param name="interval"></param>
        /// <returns>UserPriceDTO</returns>
        UserPriceDTO GetUserPriceForPlanPrice(string planId, string interval);

        /// <summary>
        /// getUserPriceForPlanPrice
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="planId"></param>
        /// <param name="interval"></param>
        /// <returns>ApiResponse of UserPriceDTO</returns>
        ApiResponse<UserPriceDTO> GetUserPriceForPlanPriceWithHttpInfo(string planId, string interval);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// getAllModules
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;ProductDTO&gt;</returns>
        System.Threading.Tasks.Task<List<ProductDTO>> GetAllModulesAsync(System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getAllModules
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;ProductDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<ProductDTO>>> GetAllModulesWithHttpInfoAsync(System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getAllModulesByPlanPriceId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="planId"></param>
        /// <param name="interval"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;ProductWithPricesDTO&gt;</returns>
        System.Threading.Tasks.Task<List<ProductWithPricesDTO>> GetAllModulesByPlanPriceIdAsync(string planId, string interval, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getAllModulesByPlanPriceId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="planId"></param>
        /// <param name="interval"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;ProductWithPricesDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<ProductWithPricesDTO>>> GetAllModulesByPlanPriceIdWithHttpInfoAsync(string planId, string interval, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getAllPlans
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;ProductWithPricesDTO&gt;</returns>
        System.Threading.Tasks.Task<List<ProductWithPricesDTO>> GetAllPlansAsync(System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getAllPlans
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;ProductWithPricesDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<ProductWithPricesDTO>>> GetAllPlansWithHttpInfoAsync(System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getAllUserPrices
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of UserPricesDTO</returns>
        System.Threading.Tasks.Task<UserPricesDTO> GetAllUserPricesAsync(System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getAllUserPrices
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (UserPricesDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<UserPricesDTO>> GetAllUserPricesWithHttpInfoAsync(System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getPriceById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="priceId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of PriceDTO</returns>
        System.Threading.Tasks.Task<PriceDTO> GetPriceByIdAsync(string priceId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getPriceById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="priceId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (PriceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<PriceDTO>> GetPriceByIdWithHttpInfoAsync(string priceId, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getTrialPlan
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ProductDTO</returns>
        System.Threading.Tasks.Task<ProductDTO> GetTrialPlanAsync(System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getTrialPlan
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ProductDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ProductDTO>> GetTrialPlanWithHttpInfoAsync(System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getUserPriceForPlanPrice
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="planId"></param>
        /// <param name="interval"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of UserPriceDTO</returns>
        System.Threading.Tasks.Task<UserPriceDTO> GetUserPriceForPlanPriceAsync(string planId, string interval, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getUserPriceForPlanPrice
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="planId"></param>
        /// <param name="interval"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (UserPriceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<UserPriceDTO>> GetUserPriceForPlanPriceWithHttpInfoAsync(string planId, string interval, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
