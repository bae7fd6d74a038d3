/*
 * Wraps the farm endpoints of a team-scoped REST API and exposes each operation as four public
 * methods: synchronous or asynchronous, and either the decoded body alone or the whole
 * ApiResponse. Every operation has one private builder that creates a fresh RestSharp request from
 * an HTTP verb, a path template and an optional body DTO. The builder then binds the ids to the
 * template placeholders. The four public variants pass that request to Execute or ExecuteAsync,
 * which forward it to the ApiClient held by Configuration along with an operation name and this
 * instance's ExceptionFactory. Configuration and ExceptionFactory are read on every call, so
 * changing either property affects every later request.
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
    public partial class FarmControllerApi : IFarmControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="FarmControllerApi"/> class on the default configuration.
        /// </summary>
        public FarmControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="FarmControllerApi"/> class with its own base path.
        /// </summary>
        public FarmControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="FarmControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public FarmControllerApi(Configuration configuration)
        {
            // A null argument selects Configuration.Default, so every client built without its own
            // configuration shares that object, and a change to it is seen by all of them.
            Configuration = configuration ?? Configuration.Default;
            // The factory is copied once, here. Execute and ExecuteAsync read the ExceptionFactory
            // property at call time, so assigning a new factory later changes only the calls made
            // after that.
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
            // This reads the URL from the RestClient inside ApiClient, so it reports where
            // requests are actually sent. It throws if Configuration, its ApiClient or the
            // RestClient's BaseUrl is null.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every request builder in the class goes through this helper. GET builders omit the body,
        /// so it stays null and no payload is attached.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Every caller in this class passes only the operation name and the request, so returnType
        /// is always left null. The name string is what pairs each request with its operation when
        /// ApiClient handles it.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// The token has no default here. The public async methods supply the default
        /// CancellationToken, which can never be cancelled, when the caller passes none.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Creates the farm under a customer with a POST that carries newFarmDTO. The names passed
        /// to Path must match the braces in the template exactly; teamId 7 and customerId 12 target
        /// /api/teams/7/customers/12/farms. Each call builds a new request, so the four variants
        /// never share one.
        /// </summary>
        private IRestRequest AddFarmRequest(long teamId, long customerId, NewFarmDTO newFarmDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/customers/{customerId}/farms", newFarmDTO)
                .Path("teamId", teamId).Path("customerId", customerId);
        /// <summary>
        /// The synchronous form goes through the WithHttpInfo variant and keeps only Data, dropping
        /// the rest of the ApiResponse.
        /// </summary>
        public FarmDTO AddFarm(long teamId, long customerId, NewFarmDTO newFarmDTO)
            => AddFarmWithHttpInfo(teamId, customerId, newFarmDTO).Data;
        /// <summary>
        /// Use this variant when the caller needs more than the decoded FarmDTO from the response.
        /// </summary>
        public ApiResponse<FarmDTO> AddFarmWithHttpInfo(long teamId, long customerId, NewFarmDTO newFarmDTO)
            => Execute<FarmDTO>("AddFarm", AddFarmRequest(teamId, customerId, newFarmDTO));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation that reads Data run without returning to the
        /// caller's synchronization context.
        /// </summary>
        public async Task<FarmDTO> AddFarmAsync(long teamId, long customerId, NewFarmDTO newFarmDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDTO>("AddFarm", AddFarmRequest(teamId, customerId, newFarmDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDTO>> AddFarmWithHttpInfoAsync(long teamId, long customerId, NewFarmDTO newFarmDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDTO>("AddFarm", AddFarmRequest(teamId, customerId, newFarmDTO), cancellationToken);

        /// <summary>
        /// A POST rather than a GET, because the check sends deleteFarmDTO as a body. The decoded
        /// bool is the server's answer to whether the farm can be deleted.
        /// </summary>
        private IRestRequest CanDeleteFarmRequest(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/farms/{farmId}/can-delete", deleteFarmDTO)
                .Path("teamId", teamId).Path("farmId", farmId);
        /// <summary>
        /// Only the bool from the response body is returned. Callers that need the HTTP details use
        /// CanDeleteFarmWithHttpInfo.
        /// </summary>
        public bool CanDeleteFarm(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO)
            => CanDeleteFarmWithHttpInfo(teamId, farmId, deleteFarmDTO).Data;
        public ApiResponse<bool> CanDeleteFarmWithHttpInfo(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO)
            => Execute<bool>("CanDeleteFarm", CanDeleteFarmRequest(teamId, farmId, deleteFarmDTO));
        public async Task<bool> CanDeleteFarmAsync(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("CanDeleteFarm", CanDeleteFarmRequest(teamId, farmId, deleteFarmDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> CanDeleteFarmWithHttpInfoAsync(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("CanDeleteFarm", CanDeleteFarmRequest(teamId, farmId, deleteFarmDTO), cancellationToken);

        /// <summary>
        /// A DELETE request that still carries deleteFarmDTO as a body; the same DTO type is sent
        /// to can-delete. The reply is decoded as a long.
        /// </summary>
        private IRestRequest DeleteFarmRequest(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/farms/{farmId}", deleteFarmDTO)
                .Path("teamId", teamId).Path("farmId", farmId);
        /// <summary>
        /// Returns the long decoded from the response body of the delete.
        /// </summary>
        public long DeleteFarm(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO)
            => DeleteFarmWithHttpInfo(teamId, farmId, deleteFarmDTO).Data;
        public ApiResponse<long> DeleteFarmWithHttpInfo(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO)
            => Execute<long>("DeleteFarm", DeleteFarmRequest(teamId, farmId, deleteFarmDTO));
        public async Task<long> DeleteFarmAsync(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteFarm", DeleteFarmRequest(teamId, farmId, deleteFarmDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteFarmWithHttpInfoAsync(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteFarm", DeleteFarmRequest(teamId, farmId, deleteFarmDTO), cancellationToken);

        /// <summary>
        /// The external reference is a string that goes into the path as a segment, unlike the
        /// numeric ids used by the other lookups.
        /// </summary>
        private IRestRequest GetFarmByExternalReferenceIdRequest(long teamId, string externalReferenceId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/external/{externalReferenceId}")
                .Path("teamId", teamId).Path("externalReferenceId", externalReferenceId);
        public FarmDTO GetFarmByExternalReferenceId(long teamId, string externalReferenceId)
            => GetFarmByExternalReferenceIdWithHttpInfo(teamId, externalReferenceId).Data;
        public ApiResponse<FarmDTO> GetFarmByExternalReferenceIdWithHttpInfo(long teamId, string externalReferenceId)
            => Execute<FarmDTO>("GetFarmByExternalReferenceId", GetFarmByExternalReferenceIdRequest(teamId, externalReferenceId));
        public async Task<FarmDTO> GetFarmByExternalReferenceIdAsync(long teamId, string externalReferenceId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDTO>("GetFarmByExternalReferenceId", GetFarmByExternalReferenceIdRequest(teamId, externalReferenceId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDTO>> GetFarmByExternalReferenceIdWithHttpInfoAsync(long teamId, string externalReferenceId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDTO>("GetFarmByExternalReferenceId", GetFarmByExternalReferenceIdRequest(teamId, externalReferenceId), cancellationToken);

        /// <summary>
        /// Same URL as DeleteFarmRequest and UpdateFarmRequest. Only the verb, GET here, and the
        /// absence of a body select the operation.
        /// </summary>
        private IRestRequest GetFarmByIdRequest(long teamId, long farmId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}")
                .Path("teamId", teamId).Path("farmId", farmId);
        public FarmDTO GetFarmById(long teamId, long farmId)
            => GetFarmByIdWithHttpInfo(teamId, farmId).Data;
        public ApiResponse<FarmDTO> GetFarmByIdWithHttpInfo(long teamId, long farmId)
            => Execute<FarmDTO>("GetFarmById", GetFarmByIdRequest(teamId, farmId));
        public async Task<FarmDTO> GetFarmByIdAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDTO>("GetFarmById", GetFarmByIdRequest(teamId, farmId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDTO>> GetFarmByIdWithHttpInfoAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDTO>("GetFarmById", GetFarmByIdRequest(teamId, farmId), cancellationToken);

        /// <summary>
        /// Reads the farm's job map types, decoded as a single FarmDataByTypeDTO rather than a
        /// list.
        /// </summary>
        private IRestRequest GetFarmJobMapTypesRequest(long teamId, long farmId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}/job-map-types")
                .Path("teamId", teamId).Path("farmId", farmId);
        public FarmDataByTypeDTO GetFarmJobMapTypes(long teamId, long farmId)
            => GetFarmJobMapTypesWithHttpInfo(teamId, farmId).Data;
        public ApiResponse<FarmDataByTypeDTO> GetFarmJobMapTypesWithHttpInfo(long teamId, long farmId)
            => Execute<FarmDataByTypeDTO>("GetFarmJobMapTypes", GetFarmJobMapTypesRequest(teamId, farmId));
        public async Task<FarmDataByTypeDTO> GetFarmJobMapTypesAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDataByTypeDTO>("GetFarmJobMapTypes", GetFarmJobMapTypesRequest(teamId, farmId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDataByTypeDTO>> GetFarmJobMapTypesWithHttpInfoAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDataByTypeDTO>("GetFarmJobMapTypes", GetFarmJobMapTypesRequest(teamId, farmId), cancellationToken);

        /// <summary>
        /// Lists the farms under one customer. It uses the same path as AddFarmRequest, but with
        /// GET and no body.
        /// </summary>
        private IRestRequest GetFarmsByCustomerIdRequest(long teamId, long customerId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/customers/{customerId}/farms")
                .Path("teamId", teamId).Path("customerId", customerId);
        /// <summary>
        /// The caller receives the List&lt;FarmDTO&gt; exactly as it was decoded from the response
        /// body.
        /// </summary>
        public List<FarmDTO> GetFarmsByCustomerId(long teamId, long customerId)
            => GetFarmsByCustomerIdWithHttpInfo(teamId, customerId).Data;
        public ApiResponse<List<FarmDTO>> GetFarmsByCustomerIdWithHttpInfo(long teamId, long customerId)
            => Execute<List<FarmDTO>>("GetFarmsByCustomerId", GetFarmsByCustomerIdRequest(teamId, customerId));
        public async Task<List<FarmDTO>> GetFarmsByCustomerIdAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<FarmDTO>>("GetFarmsByCustomerId", GetFarmsByCustomerIdRequest(teamId, customerId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<FarmDTO>>> GetFarmsByCustomerIdWithHttpInfoAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<FarmDTO>>("GetFarmsByCustomerId", GetFarmsByCustomerIdRequest(teamId, customerId), cancellationToken);

        /// <summary>
        /// A PUT to the farm URL with updateFarmDTO. The response is decoded as the FarmDTO.
        /// </summary>
        private IRestRequest UpdateFarmRequest(long teamId, long farmId, UpdateFarmDTO updateFarmDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/farms/{farmId}", updateFarmDTO)
                .Path("teamId", teamId).Path("farmId", farmId);
        public FarmDTO UpdateFarm(long teamId, long farmId, UpdateFarmDTO updateFarmDTO)
            => UpdateFarmWithHttpInfo(teamId, farmId, updateFarmDTO).Data;
        public ApiResponse<FarmDTO> UpdateFarmWithHttpInfo(long teamId, long farmId, UpdateFarmDTO updateFarmDTO)
            => Execute<FarmDTO>("UpdateFarm", UpdateFarmRequest(teamId, farmId, updateFarmDTO));
        public async Task<FarmDTO> UpdateFarmAsync(long teamId, long farmId, UpdateFarmDTO updateFarmDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDTO>("UpdateFarm", UpdateFarmRequest(teamId, farmId, updateFarmDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDTO>> UpdateFarmWithHttpInfoAsync(long teamId, long farmId, UpdateFarmDTO updateFarmDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDTO>("UpdateFarm", UpdateFarmRequest(teamId, farmId, updateFarmDTO), cancellationToken);

        /// <summary>
        /// Reports the sync status through a PUT to the synced sub-path. The reply is decoded as
        /// FarmWithCustomerDTO, not FarmDTO.
        /// </summary>
        private IRestRequest UpdateFarmSyncedRequest(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/farms/{farmId}/synced", updateSyncStatusDTO)
                .Path("teamId", teamId).Path("farmId", farmId);
        /// <summary>
        /// Returns only the decoded FarmWithCustomerDTO from the response.
        /// </summary>
        public FarmWithCustomerDTO UpdateFarmSynced(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => UpdateFarmSyncedWithHttpInfo(teamId, farmId, updateSyncStatusDTO).Data;
        public ApiResponse<FarmWithCustomerDTO> UpdateFarmSyncedWithHttpInfo(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => Execute<FarmWithCustomerDTO>("UpdateFarmSynced", UpdateFarmSyncedRequest(teamId, farmId, updateSyncStatusDTO));
        public async Task<FarmWithCustomerDTO> UpdateFarmSyncedAsync(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmWithCustomerDTO>("UpdateFarmSynced", UpdateFarmSyncedRequest(teamId, farmId, updateSyncStatusDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// This form returns the ApiResponse task without awaiting it, so the caller awaits it and
        /// reads Data.
        /// </summary>
        public Task<ApiResponse<FarmWithCustomerDTO>> UpdateFarmSyncedWithHttpInfoAsync(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmWithCustomerDTO>("UpdateFarmSynced", UpdateFarmSyncedRequest(teamId, farmId, updateSyncStatusDTO), cancellationToken);
    }
}
