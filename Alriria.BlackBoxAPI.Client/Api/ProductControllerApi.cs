/*
 * Exposes the product catalogue endpoints as typed methods: modules, plans, prices, user prices
 * and the trial plan. For each endpoint a private builder creates a GET request, filling a path
 * segment or a query value from the arguments where the route has one. The private Execute or
 * ExecuteAsync helpers then hand the request to Configuration.ApiClient along with the current
 * ExceptionFactory. Every endpoint has four public forms that share that builder: sync and async,
 * each either unwrapping Data or returning the whole ApiResponse.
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
    public partial class ProductControllerApi : IProductControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ProductControllerApi"/> class on the default configuration.
        /// </summary>
        public ProductControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ProductControllerApi"/> class with its own base path.
        /// </summary>
        public ProductControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ProductControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public ProductControllerApi(Configuration configuration)
        {
            // Passing null, as the parameterless constructor does, selects Configuration.Default.
            // The basePath constructor instead builds a fresh Configuration with only BasePath
            // set.
            Configuration = configuration ?? Configuration.Default;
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
            // Derived from the RestClient inside Configuration.ApiClient, so assigning a different
            // Configuration changes the value returned here.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Shared entry point for building requests. Every endpoint in this class is a GET, so body
        /// is never supplied.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            // ExceptionFactory is read from the property at call time, so a factory swapped in
            // after construction is used by later calls.
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            // Unlike Execute, this takes no returnType, only T and the cancellation token.
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Fixed path with no parameters, so every call produces the same request shape.
        /// </summary>
        private IRestRequest GetAllModulesRequest()
            => NewRequest(Method.GET, "/api/products/modules");
        /// <summary>
        /// Returns the list of ProductDTO from Data and discards the response envelope.
        /// </summary>
        public List<ProductDTO> GetAllModules()
            => GetAllModulesWithHttpInfo().Data;
        /// <summary>
        /// "GetAllModules" labels the operation for ApiClient.Execute, and the async forms reuse
        /// the same label.
        /// </summary>
        public ApiResponse<List<ProductDTO>> GetAllModulesWithHttpInfo()
            => Execute<List<ProductDTO>>("GetAllModules", GetAllModulesRequest());
        /// <summary>
        /// ConfigureAwait(false) means unwrapping Data does not need the caller's synchronization
        /// context.
        /// </summary>
        public async Task<List<ProductDTO>> GetAllModulesAsync(CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<ProductDTO>>("GetAllModules", GetAllModulesRequest(), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<ProductDTO>>> GetAllModulesWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<List<ProductDTO>>("GetAllModules", GetAllModulesRequest(), cancellationToken);

        /// <summary>
        /// planId fills the {planId} path segment, while interval is added through Query rather
        /// than the path.
        /// </summary>
        private IRestRequest GetAllModulesByPlanPriceIdRequest(string planId, string interval)
            => NewRequest(Method.GET, "/api/products/plans/{planId}/modules")
                .Path("planId", planId).Query("interval", interval);
        /// <summary>
        /// Returns ProductWithPricesDTO items, the element type GetAllPlans uses, rather than the
        /// ProductDTO that GetAllModules returns.
        /// </summary>
        public List<ProductWithPricesDTO> GetAllModulesByPlanPriceId(string planId, string interval)
            => GetAllModulesByPlanPriceIdWithHttpInfo(planId, interval).Data;
        public ApiResponse<List<ProductWithPricesDTO>> GetAllModulesByPlanPriceIdWithHttpInfo(string planId, string interval)
            => Execute<List<ProductWithPricesDTO>>("GetAllModulesByPlanPriceId", GetAllModulesByPlanPriceIdRequest(planId, interval));
        /// <summary>
        /// The awaited ApiResponse is unwrapped after ConfigureAwait(false), and only Data reaches
        /// the caller.
        /// </summary>
        public async Task<List<ProductWithPricesDTO>> GetAllModulesByPlanPriceIdAsync(string planId, string interval, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<ProductWithPricesDTO>>("GetAllModulesByPlanPriceId", GetAllModulesByPlanPriceIdRequest(planId, interval), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Hands back the ApiClient task unchanged, with the token passed straight through.
        /// </summary>
        public Task<ApiResponse<List<ProductWithPricesDTO>>> GetAllModulesByPlanPriceIdWithHttpInfoAsync(string planId, string interval, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<ProductWithPricesDTO>>("GetAllModulesByPlanPriceId", GetAllModulesByPlanPriceIdRequest(planId, interval), cancellationToken);

        /// <summary>
        /// Takes no parameters. The plan list comes back as ProductWithPricesDTO.
        /// </summary>
        private IRestRequest GetAllPlansRequest()
            => NewRequest(Method.GET, "/api/products/plans");
        public List<ProductWithPricesDTO> GetAllPlans()
            => GetAllPlansWithHttpInfo().Data;
        public ApiResponse<List<ProductWithPricesDTO>> GetAllPlansWithHttpInfo()
            => Execute<List<ProductWithPricesDTO>>("GetAllPlans", GetAllPlansRequest());
        public async Task<List<ProductWithPricesDTO>> GetAllPlansAsync(CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<ProductWithPricesDTO>>("GetAllPlans", GetAllPlansRequest(), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<ProductWithPricesDTO>>> GetAllPlansWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<List<ProductWithPricesDTO>>("GetAllPlans", GetAllPlansRequest(), cancellationToken);

        /// <summary>
        /// Takes no arguments, so nothing in the request built here names whose prices are wanted.
        /// </summary>
        private IRestRequest GetAllUserPricesRequest()
            => NewRequest(Method.GET, "/api/products/user-prices");
        /// <summary>
        /// Returns a single UserPricesDTO, not a list like the other listing endpoints.
        /// </summary>
        public UserPricesDTO GetAllUserPrices()
            => GetAllUserPricesWithHttpInfo().Data;
        public ApiResponse<UserPricesDTO> GetAllUserPricesWithHttpInfo()
            => Execute<UserPricesDTO>("GetAllUserPrices", GetAllUserPricesRequest());
        public async Task<UserPricesDTO> GetAllUserPricesAsync(CancellationToken cancellationToken = default)
            => (await ExecuteAsync<UserPricesDTO>("GetAllUserPrices", GetAllUserPricesRequest(), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<UserPricesDTO>> GetAllUserPricesWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<UserPricesDTO>("GetAllUserPrices", GetAllUserPricesRequest(), cancellationToken);

        /// <summary>
        /// priceId is a string, so it goes into the {priceId} segment without any numeric
        /// conversion.
        /// </summary>
        private IRestRequest GetPriceByIdRequest(string priceId)
            => NewRequest(Method.GET, "/api/products/prices/{priceId}")
                .Path("priceId", priceId);
        public PriceDTO GetPriceById(string priceId)
            => GetPriceByIdWithHttpInfo(priceId).Data;
        /// <summary>
        /// "GetPriceById" labels the operation. Each of the four forms of this endpoint passes the
        /// same label.
        /// </summary>
        public ApiResponse<PriceDTO> GetPriceByIdWithHttpInfo(string priceId)
            => Execute<PriceDTO>("GetPriceById", GetPriceByIdRequest(priceId));
        public async Task<PriceDTO> GetPriceByIdAsync(string priceId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PriceDTO>("GetPriceById", GetPriceByIdRequest(priceId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PriceDTO>> GetPriceByIdWithHttpInfoAsync(string priceId, CancellationToken cancellationToken = default)
            => ExecuteAsync<PriceDTO>("GetPriceById", GetPriceByIdRequest(priceId), cancellationToken);

        /// <summary>
        /// /plans/trial is a literal path, separate from the /plans/{planId}/... templates the
        /// plan-specific builders use.
        /// </summary>
        private IRestRequest GetTrialPlanRequest()
            => NewRequest(Method.GET, "/api/products/plans/trial");
        /// <summary>
        /// Returns a single ProductDTO, while GetAllModules returns a list of the same type.
        /// </summary>
        public ProductDTO GetTrialPlan()
            => GetTrialPlanWithHttpInfo().Data;
        public ApiResponse<ProductDTO> GetTrialPlanWithHttpInfo()
            => Execute<ProductDTO>("GetTrialPlan", GetTrialPlanRequest());
        public async Task<ProductDTO> GetTrialPlanAsync(CancellationToken cancellationToken = default)
            => (await ExecuteAsync<ProductDTO>("GetTrialPlan", GetTrialPlanRequest(), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<ProductDTO>> GetTrialPlanWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<ProductDTO>("GetTrialPlan", GetTrialPlanRequest(), cancellationToken);

        /// <summary>
        /// Same planId and interval pair as the modules-by-plan builder, but aimed at the
        /// user-price route under that plan.
        /// </summary>
        private IRestRequest GetUserPriceForPlanPriceRequest(string planId, string interval)
            => NewRequest(Method.GET, "/api/products/plans/{planId}/user-price")
                .Path("planId", planId).Query("interval", interval);
        /// <summary>
        /// Returns one UserPriceDTO for the given plan and interval, unlike GetAllUserPrices, which
        /// returns the aggregate UserPricesDTO.
        /// </summary>
        public UserPriceDTO GetUserPriceForPlanPrice(string planId, string interval)
            => GetUserPriceForPlanPriceWithHttpInfo(planId, interval).Data;
        public ApiResponse<UserPriceDTO> GetUserPriceForPlanPriceWithHttpInfo(string planId, string interval)
            => Execute<UserPriceDTO>("GetUserPriceForPlanPrice", GetUserPriceForPlanPriceRequest(planId, interval));
        /// <summary>
        /// Awaits with ConfigureAwait(false) and then returns only Data.
        /// </summary>
        public async Task<UserPriceDTO> GetUserPriceForPlanPriceAsync(string planId, string interval, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<UserPriceDTO>("GetUserPriceForPlanPrice", GetUserPriceForPlanPriceRequest(planId, interval), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ExecuteAsync task directly, so callers get the full ApiResponse when it
        /// completes.
        /// </summary>
        public Task<ApiResponse<UserPriceDTO>> GetUserPriceForPlanPriceWithHttpInfoAsync(string planId, string interval, CancellationToken cancellationToken = default)
            => ExecuteAsync<UserPriceDTO>("GetUserPriceForPlanPrice", GetUserPriceForPlanPriceRequest(planId, interval), cancellationToken);
    }
}
