/*
 * Reads and updates farm share attributes by building RestSharp requests and handing them to the
 * ApiClient held by Configuration. Each operation has one private builder that fills a path
 * template with its ids and attaches a body DTO for the PUT operations. The builder's result feeds
 * four public variants: synchronous or asynchronous, each returning either the decoded body or the
 * full ApiResponse. The class reads the Configuration and ExceptionFactory properties on every
 * call, so reassigning either one redirects all later requests.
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
    public partial class FarmShareAttributesControllerApi : IFarmShareAttributesControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="FarmShareAttributesControllerApi"/> class on the default configuration.
        /// </summary>
        public FarmShareAttributesControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="FarmShareAttributesControllerApi"/> class with its own base path.
        /// </summary>
        public FarmShareAttributesControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="FarmShareAttributesControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public FarmShareAttributesControllerApi(Configuration configuration)
        {
            // A null configuration falls back to the shared Configuration.Default instance, so
            // changes made to that default reach every client that relied on it.
            Configuration = configuration ?? Configuration.Default;
            // The factory is captured once at construction. Replacing the ExceptionFactory
            // property afterwards affects only requests sent after the change.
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
            // The value comes from ApiClient's RestClient rather than from Configuration.BasePath,
            // so it shows the URL that requests really use.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Each builder below calls this. For the GET operations the body stays null.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// No caller in this class passes returnType, so it remains null. Each caller supplies its
        /// operation name along with this instance's ExceptionFactory.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// The token is required here. The public async methods pass the default CancellationToken,
        /// which is never cancelled, when the caller gives none.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Lists the share attributes of every farm under a customer. Path binds teamId and
        /// customerId to the placeholders with those exact names.
        /// </summary>
        private IRestRequest GetFarmShareAttributesForCustomerRequest(long teamId, long customerId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/customers/{customerId}/farm-share-attributes")
                .Path("teamId", teamId).Path("customerId", customerId);
        /// <summary>
        /// Returns the decoded list alone; the other parts of the ApiResponse are discarded.
        /// </summary>
        public List<FarmShareAttributesDTO> GetFarmShareAttributesForCustomer(long teamId, long customerId)
            => GetFarmShareAttributesForCustomerWithHttpInfo(teamId, customerId).Data;
        public ApiResponse<List<FarmShareAttributesDTO>> GetFarmShareAttributesForCustomerWithHttpInfo(long teamId, long customerId)
            => Execute<List<FarmShareAttributesDTO>>("GetFarmShareAttributesForCustomer", GetFarmShareAttributesForCustomerRequest(teamId, customerId));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation that extracts Data run off the caller's
        /// synchronization context.
        /// </summary>
        public async Task<List<FarmShareAttributesDTO>> GetFarmShareAttributesForCustomerAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<FarmShareAttributesDTO>>("GetFarmShareAttributesForCustomer", GetFarmShareAttributesForCustomerRequest(teamId, customerId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<FarmShareAttributesDTO>>> GetFarmShareAttributesForCustomerWithHttpInfoAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<FarmShareAttributesDTO>>("GetFarmShareAttributesForCustomer", GetFarmShareAttributesForCustomerRequest(teamId, customerId), cancellationToken);

        /// <summary>
        /// A lookup by the share attributes' own id under the team, with no farm id. The
        /// placeholder is named "id", so the Path name must be "id" too.
        /// </summary>
        private IRestRequest GetFarmShareAttributesForDataShareRequest(long teamId, long id)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farm-share-attributes/{id}")
                .Path("teamId", teamId).Path("id", id);
        public FarmShareAttributesDTO GetFarmShareAttributesForDataShare(long teamId, long id)
            => GetFarmShareAttributesForDataShareWithHttpInfo(teamId, id).Data;
        public ApiResponse<FarmShareAttributesDTO> GetFarmShareAttributesForDataShareWithHttpInfo(long teamId, long id)
            => Execute<FarmShareAttributesDTO>("GetFarmShareAttributesForDataShare", GetFarmShareAttributesForDataShareRequest(teamId, id));
        public async Task<FarmShareAttributesDTO> GetFarmShareAttributesForDataShareAsync(long teamId, long id, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmShareAttributesDTO>("GetFarmShareAttributesForDataShare", GetFarmShareAttributesForDataShareRequest(teamId, id), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmShareAttributesDTO>> GetFarmShareAttributesForDataShareWithHttpInfoAsync(long teamId, long id, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmShareAttributesDTO>("GetFarmShareAttributesForDataShare", GetFarmShareAttributesForDataShareRequest(teamId, id), cancellationToken);

        /// <summary>
        /// Three placeholders must be bound here. With teamId 3, farmId 8 and id 21, the request
        /// targets /api/teams/3/farms/8/share-attributes/21 with the update DTO as a PUT body.
        /// </summary>
        private IRestRequest UpdateFarmShareAttributesRequest(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/farms/{farmId}/share-attributes/{id}", updateFarmShareAttributesDTO)
                .Path("teamId", teamId).Path("farmId", farmId).Path("id", id);
        public FarmShareAttributesDTO UpdateFarmShareAttributes(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO)
            => UpdateFarmShareAttributesWithHttpInfo(teamId, farmId, id, updateFarmShareAttributesDTO).Data;
        /// <summary>
        /// Returns the full ApiResponse, with the updated FarmShareAttributesDTO in Data.
        /// </summary>
        public ApiResponse<FarmShareAttributesDTO> UpdateFarmShareAttributesWithHttpInfo(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO)
            => Execute<FarmShareAttributesDTO>("UpdateFarmShareAttributes", UpdateFarmShareAttributesRequest(teamId, farmId, id, updateFarmShareAttributesDTO));
        public async Task<FarmShareAttributesDTO> UpdateFarmShareAttributesAsync(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmShareAttributesDTO>("UpdateFarmShareAttributes", UpdateFarmShareAttributesRequest(teamId, farmId, id, updateFarmShareAttributesDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmShareAttributesDTO>> UpdateFarmShareAttributesWithHttpInfoAsync(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmShareAttributesDTO>("UpdateFarmShareAttributes", UpdateFarmShareAttributesRequest(teamId, farmId, id, updateFarmShareAttributesDTO), cancellationToken);

        /// <summary>
        /// The same three ids as the update, plus the synced suffix. The reply is decoded as
        /// FarmShareAttributesWithCustomerDTO instead of the plain attributes DTO.
        /// </summary>
        private IRestRequest UpdateFarmShareSyncedRequest(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/farms/{farmId}/share-attributes/{id}/synced", updateFarmShareSyncedDTO)
                .Path("teamId", teamId).Path("farmId", farmId).Path("id", id);
        /// <summary>
        /// Returns just the decoded FarmShareAttributesWithCustomerDTO.
        /// </summary>
        public FarmShareAttributesWithCustomerDTO UpdateFarmShareSynced(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO)
            => UpdateFarmShareSyncedWithHttpInfo(teamId, farmId, id, updateFarmShareSyncedDTO).Data;
        public ApiResponse<FarmShareAttributesWithCustomerDTO> UpdateFarmShareSyncedWithHttpInfo(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO)
            => Execute<FarmShareAttributesWithCustomerDTO>("UpdateFarmShareSynced", UpdateFarmShareSyncedRequest(teamId, farmId, id, updateFarmShareSyncedDTO));
        /// <summary>
        /// Awaits the full response and then takes Data from it. A failure raised while executing
        /// the request propagates out of the await.
        /// </summary>
        public async Task<FarmShareAttributesWithCustomerDTO> UpdateFarmShareSyncedAsync(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmShareAttributesWithCustomerDTO>("UpdateFarmShareSynced", UpdateFarmShareSyncedRequest(teamId, farmId, id, updateFarmShareSyncedDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmShareAttributesWithCustomerDTO>> UpdateFarmShareSyncedWithHttpInfoAsync(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmShareAttributesWithCustomerDTO>("UpdateFarmShareSynced", UpdateFarmShareSyncedRequest(teamId, farmId, id, updateFarmShareSyncedDTO), cancellationToken);
    }
}
