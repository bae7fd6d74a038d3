/*
 * Wraps the remote endpoints that read and update field share attributes as typed C# methods that
 * all follow one pattern. For each endpoint, a private builder creates a fresh request through the
 * configured ApiClient and fills in the route values. Four public forms then run that request: a
 * blocking call that returns only the body, a blocking call that returns the full ApiResponse, and
 * async versions of both. Every call goes through Configuration.ApiClient and the current
 * ExceptionFactory, and both are read at call time, so replacing either property affects later
 * calls.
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
    public partial class FieldShareAttributesControllerApi : IFieldShareAttributesControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="FieldShareAttributesControllerApi"/> class on the default configuration.
        /// </summary>
        public FieldShareAttributesControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="FieldShareAttributesControllerApi"/> class with its own base path.
        /// </summary>
        public FieldShareAttributesControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="FieldShareAttributesControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public FieldShareAttributesControllerApi(Configuration configuration)
        {
            // A null argument, which the parameterless constructor always passes, falls back to
            // Configuration.Default, so every instance built that way shares one configuration
            // object and its ApiClient.
            Configuration = configuration ?? Configuration.Default;
            // The exception hook starts as the default factory, but Execute and ExecuteAsync read
            // the property on each call, so a factory assigned after construction is the one used.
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
            // Reads the base URL from the RestClient of whichever Configuration is assigned when
            // this runs, not necessarily the one given to the constructor.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every endpoint builder starts here, leaving body null when the endpoint sends none, and
        /// then chains its route values onto the returned request.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Sends the request as a blocking call, handing the operation name and the current
        /// ExceptionFactory to ApiClient along with the request.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Async counterpart of Execute; the cancellation token is forwarded unchanged to
        /// ApiClient.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// The argument order follows the path: id fills the share-attributes segment and fieldId
        /// the last one, so teamId 7, id 3, fieldId 12 gives
        /// /api/teams/7/field-share-attributes/3/fields/12. The update builders below take fieldId
        /// before id because their route nests the other way, so do not carry argument order from
        /// one to the other.
        /// </summary>
        private IRestRequest GetFieldShareAttributesForDataShareRequest(long teamId, long id, long fieldId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/field-share-attributes/{id}/fields/{fieldId}")
                .Path("teamId", teamId).Path("id", id).Path("fieldId", fieldId);
        /// <summary>
        /// Returns only the deserialized body; use the WithHttpInfo form when the status code or
        /// headers are needed.
        /// </summary>
        public FieldShareAttributesDTO GetFieldShareAttributesForDataShare(long teamId, long id, long fieldId)
            => GetFieldShareAttributesForDataShareWithHttpInfo(teamId, id, fieldId).Data;
        public ApiResponse<FieldShareAttributesDTO> GetFieldShareAttributesForDataShareWithHttpInfo(long teamId, long id, long fieldId)
            => Execute<FieldShareAttributesDTO>("GetFieldShareAttributesForDataShare", GetFieldShareAttributesForDataShareRequest(teamId, id, fieldId));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation that unwraps Data run without resuming on
        /// the caller's synchronization context.
        /// </summary>
        public async Task<FieldShareAttributesDTO> GetFieldShareAttributesForDataShareAsync(long teamId, long id, long fieldId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldShareAttributesDTO>("GetFieldShareAttributesForDataShare", GetFieldShareAttributesForDataShareRequest(teamId, id, fieldId), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Hands back the task from ExecuteAsync without awaiting it, so the caller receives the
        /// ApiResponse exactly as ApiClient produces it.
        /// </summary>
        public Task<ApiResponse<FieldShareAttributesDTO>> GetFieldShareAttributesForDataShareWithHttpInfoAsync(long teamId, long id, long fieldId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldShareAttributesDTO>("GetFieldShareAttributesForDataShare", GetFieldShareAttributesForDataShareRequest(teamId, id, fieldId), cancellationToken);

        /// <summary>
        /// Sends a PUT with the DTO as the body, on the route
        /// teams/{teamId}/fields/{fieldId}/share-attributes/{id}, which matches this method's
        /// (teamId, fieldId, id) parameter order.
        /// </summary>
        private IRestRequest UpdateFieldShareAttributesRequest(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/share-attributes/{id}", updateFieldShareAttributesDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId).Path("id", id);
        public FieldShareAttributesDTO UpdateFieldShareAttributes(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO)
            => UpdateFieldShareAttributesWithHttpInfo(teamId, fieldId, id, updateFieldShareAttributesDTO).Data;
        public ApiResponse<FieldShareAttributesDTO> UpdateFieldShareAttributesWithHttpInfo(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO)
            => Execute<FieldShareAttributesDTO>("UpdateFieldShareAttributes", UpdateFieldShareAttributesRequest(teamId, fieldId, id, updateFieldShareAttributesDTO));
        public async Task<FieldShareAttributesDTO> UpdateFieldShareAttributesAsync(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldShareAttributesDTO>("UpdateFieldShareAttributes", UpdateFieldShareAttributesRequest(teamId, fieldId, id, updateFieldShareAttributesDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FieldShareAttributesDTO>> UpdateFieldShareAttributesWithHttpInfoAsync(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldShareAttributesDTO>("UpdateFieldShareAttributes", UpdateFieldShareAttributesRequest(teamId, fieldId, id, updateFieldShareAttributesDTO), cancellationToken);

        /// <summary>
        /// Uses the same route as the attributes update plus a trailing /synced segment, and sends
        /// a different DTO as the body.
        /// </summary>
        private IRestRequest UpdateFieldShareSyncedRequest(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/share-attributes/{id}/synced", updateFieldShareSyncedDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId).Path("id", id);
        /// <summary>
        /// Unlike the other two operations in this class, this one yields
        /// FieldShareAttributesWithFarmAndCustomerDTO rather than FieldShareAttributesDTO.
        /// </summary>
        public FieldShareAttributesWithFarmAndCustomerDTO UpdateFieldShareSynced(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO)
            => UpdateFieldShareSyncedWithHttpInfo(teamId, fieldId, id, updateFieldShareSyncedDTO).Data;
        public ApiResponse<FieldShareAttributesWithFarmAndCustomerDTO> UpdateFieldShareSyncedWithHttpInfo(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO)
            => Execute<FieldShareAttributesWithFarmAndCustomerDTO>("UpdateFieldShareSynced", UpdateFieldShareSyncedRequest(teamId, fieldId, id, updateFieldShareSyncedDTO));
        public async Task<FieldShareAttributesWithFarmAndCustomerDTO> UpdateFieldShareSyncedAsync(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldShareAttributesWithFarmAndCustomerDTO>("UpdateFieldShareSynced", UpdateFieldShareSyncedRequest(teamId, fieldId, id, updateFieldShareSyncedDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FieldShareAttributesWithFarmAndCustomerDTO>> UpdateFieldShareSyncedWithHttpInfoAsync(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldShareAttributesWithFarmAndCustomerDTO>("UpdateFieldShareSynced", UpdateFieldShareSyncedRequest(teamId, fieldId, id, updateFieldShareSyncedDTO), cancellationToken);
    }
}
