/*
 * Exposes the customer share attributes HTTP endpoints as typed calls: a read by team and id, a
 * team-wide query by customer ids, and two PUT updates, one for the attributes and one for their
 * synced state. Each operation follows one path. A private builder creates a RestSharp request
 * through Configuration.ApiClient and attaches its path or query values. Four public variants then
 * run that request: synchronous or asynchronous, returning either the deserialized body alone or
 * the whole ApiResponse. The helpers read the Configuration and ExceptionFactory properties at
 * every call, so replacing either after construction changes how later calls are built and
 * executed.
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
    public partial class CustomerShareAttributesControllerApi : ICustomerShareAttributesControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CustomerShareAttributesControllerApi"/> class on the default configuration.
        /// </summary>
        public CustomerShareAttributesControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CustomerShareAttributesControllerApi"/> class with its own base path.
        /// </summary>
        public CustomerShareAttributesControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CustomerShareAttributesControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public CustomerShareAttributesControllerApi(Configuration configuration)
        {
            // A null argument falls back to whatever Configuration.Default returns. The
            // parameterless constructor passes null cast to Configuration because a bare null
            // would be ambiguous between this overload and the string one.
            Configuration = configuration ?? Configuration.Default;
            // The exception hook starts as the default factory. Execute and ExecuteAsync hand it
            // to ApiClient on each call, so assigning another factory later affects the next
            // request without rebuilding the instance.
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
            // The URL comes from the RestClient held by the configured ApiClient, not from a
            // stored copy of the base path given to the string constructor.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every builder below creates its request here, so all requests come from
        /// Configuration.ApiClient. Body stays null for endpoints that send none. The path is still
        /// a template whose brace names match the names given to the chained Path calls.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Passes the operation name and this instance's ExceptionFactory to ApiClient with the
        /// request, and returns the whole ApiResponse. The data-only public methods then take .Data
        /// from that response.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Async counterpart of Execute. The token is forwarded to ApiClient so a cancelled token
        /// reaches the request in flight; unlike Execute, no returnType is accepted.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Bodiless GET for one record. The strings "teamId" and "id" must stay identical to the
        /// braces in the template, or the value will not be paired with its segment.
        /// </summary>
        private IRestRequest GetCustomerShareAttributesForDataShareRequest(long teamId, long id)
            => NewRequest(Method.GET, "/api/teams/{teamId}/customer-share-attributes/{id}")
                .Path("teamId", teamId).Path("id", id);
        /// <summary>
        /// Data-only form: runs the WithHttpInfo variant and returns just the deserialized DTO,
        /// discarding the rest of the ApiResponse.
        /// </summary>
        public CustomerShareAttributesDTO GetCustomerShareAttributesForDataShare(long teamId, long id)
            => GetCustomerShareAttributesForDataShareWithHttpInfo(teamId, id).Data;
        /// <summary>
        /// Each public variant calls the builder itself, so every call gets a fresh request. All
        /// four variants of an operation pass the same operation name string.
        /// </summary>
        public ApiResponse<CustomerShareAttributesDTO> GetCustomerShareAttributesForDataShareWithHttpInfo(long teamId, long id)
            => Execute<CustomerShareAttributesDTO>("GetCustomerShareAttributesForDataShare", GetCustomerShareAttributesForDataShareRequest(teamId, id));
        /// <summary>
        /// The request is built before the await. ConfigureAwait(false) lets the continuation that
        /// reads .Data run without returning to the caller's synchronization context.
        /// </summary>
        public async Task<CustomerShareAttributesDTO> GetCustomerShareAttributesForDataShareAsync(long teamId, long id, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<CustomerShareAttributesDTO>("GetCustomerShareAttributesForDataShare", GetCustomerShareAttributesForDataShareRequest(teamId, id), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ApiResponse task without awaiting it, so no extra state machine is created
        /// and the caller reads status and data itself.
        /// </summary>
        public Task<ApiResponse<CustomerShareAttributesDTO>> GetCustomerShareAttributesForDataShareWithHttpInfoAsync(long teamId, long id, CancellationToken cancellationToken = default)
            => ExecuteAsync<CustomerShareAttributesDTO>("GetCustomerShareAttributesForDataShare", GetCustomerShareAttributesForDataShareRequest(teamId, id), cancellationToken);

        /// <summary>
        /// The whole customerId list is given to a single Query call under the name "customerId".
        /// How several ids end up in the query string is left to that extension and to ApiClient.
        /// </summary>
        private IRestRequest QueryCustomerShareAttributesForTeamRequest(long teamId, List<long> customerId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/customer-share-attributes")
                .Path("teamId", teamId).Query("customerId", customerId);
        /// <summary>
        /// Same four-variant pattern with a List result. Each variant forwards the customerId list
        /// unchanged to the builder.
        /// </summary>
        public List<CustomerShareAttributesDTO> QueryCustomerShareAttributesForTeam(long teamId, List<long> customerId)
            => QueryCustomerShareAttributesForTeamWithHttpInfo(teamId, customerId).Data;
        public ApiResponse<List<CustomerShareAttributesDTO>> QueryCustomerShareAttributesForTeamWithHttpInfo(long teamId, List<long> customerId)
            => Execute<List<CustomerShareAttributesDTO>>("QueryCustomerShareAttributesForTeam", QueryCustomerShareAttributesForTeamRequest(teamId, customerId));
        public async Task<List<CustomerShareAttributesDTO>> QueryCustomerShareAttributesForTeamAsync(long teamId, List<long> customerId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<CustomerShareAttributesDTO>>("QueryCustomerShareAttributesForTeam", QueryCustomerShareAttributesForTeamRequest(teamId, customerId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<CustomerShareAttributesDTO>>> QueryCustomerShareAttributesForTeamWithHttpInfoAsync(long teamId, List<long> customerId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<CustomerShareAttributesDTO>>("QueryCustomerShareAttributesForTeam", QueryCustomerShareAttributesForTeamRequest(teamId, customerId), cancellationToken);

        /// <summary>
        /// PUT with the update DTO as the request body and three named path values. The response is
        /// deserialized as the read DTO, CustomerShareAttributesDTO, not as the update type.
        /// </summary>
        private IRestRequest UpdateCustomerShareAttributesRequest(long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/customers/{customerId}/share-attributes/{id}", updateCustomerShareAttributesDTO)
                .Path("teamId", teamId).Path("customerId", customerId).Path("id", id);
        public CustomerShareAttributesDTO UpdateCustomerShareAttributes(long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO)
            => UpdateCustomerShareAttributesWithHttpInfo(teamId, customerId, id, updateCustomerShareAttributesDTO).Data;
        public ApiResponse<CustomerShareAttributesDTO> UpdateCustomerShareAttributesWithHttpInfo(long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO)
            => Execute<CustomerShareAttributesDTO>("UpdateCustomerShareAttributes", UpdateCustomerShareAttributesRequest(teamId, customerId, id, updateCustomerShareAttributesDTO));
        public async Task<CustomerShareAttributesDTO> UpdateCustomerShareAttributesAsync(long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<CustomerShareAttributesDTO>("UpdateCustomerShareAttributes", UpdateCustomerShareAttributesRequest(teamId, customerId, id, updateCustomerShareAttributesDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<CustomerShareAttributesDTO>> UpdateCustomerShareAttributesWithHttpInfoAsync(long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<CustomerShareAttributesDTO>("UpdateCustomerShareAttributes", UpdateCustomerShareAttributesRequest(teamId, customerId, id, updateCustomerShareAttributesDTO), cancellationToken);

        /// <summary>
        /// Uses the same route as the attributes update with "/synced" appended, and its own body
        /// type, UpdateCustomerShareSyncedDTO.
        /// </summary>
        private IRestRequest UpdateCustomerShareSyncedRequest(long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/customers/{customerId}/share-attributes/{id}/synced", updateCustomerShareSyncedDTO)
                .Path("teamId", teamId).Path("customerId", customerId).Path("id", id);
        /// <summary>
        /// Unlike the attributes update, this result is a CustomerShareAttributesWithFarmsDTO. The
        /// two PUTs on nearly the same path therefore return different shapes.
        /// </summary>
        public CustomerShareAttributesWithFarmsDTO UpdateCustomerShareSynced(long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO)
            => UpdateCustomerShareSyncedWithHttpInfo(teamId, customerId, id, updateCustomerShareSyncedDTO).Data;
        public ApiResponse<CustomerShareAttributesWithFarmsDTO> UpdateCustomerShareSyncedWithHttpInfo(long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO)
            => Execute<CustomerShareAttributesWithFarmsDTO>("UpdateCustomerShareSynced", UpdateCustomerShareSyncedRequest(teamId, customerId, id, updateCustomerShareSyncedDTO));
        public async Task<CustomerShareAttributesWithFarmsDTO> UpdateCustomerShareSyncedAsync(long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<CustomerShareAttributesWithFarmsDTO>("UpdateCustomerShareSynced", UpdateCustomerShareSyncedRequest(teamId, customerId, id, updateCustomerShareSyncedDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<CustomerShareAttributesWithFarmsDTO>> UpdateCustomerShareSyncedWithHttpInfoAsync(long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<CustomerShareAttributesWithFarmsDTO>("UpdateCustomerShareSynced", UpdateCustomerShareSyncedRequest(teamId, customerId, id, updateCustomerShareSyncedDTO), cancellationToken);
    }
}
