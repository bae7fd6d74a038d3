/*
 * Exposes the farm data share endpoints as typed calls. It covers creating, listing, confirming
 * and declining invites; reading shares by id, customer or farm, singly or as lists; and updating,
 * transferring and deleting shares, with separate recipient-side routes for reading and deleting.
 * Each operation has a private builder that creates a RestSharp request through
 * Configuration.ApiClient and attaches any path values and body. Four public variants (sync or
 * async, body only or full ApiResponse) each rebuild that request and pass a shared operation name
 * to Execute or ExecuteAsync. Configuration and ExceptionFactory are read at each call, so
 * changing either affects later requests.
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
    public partial class DataShareControllerApi : IDataShareControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DataShareControllerApi"/> class on the default configuration.
        /// </summary>
        public DataShareControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataShareControllerApi"/> class with its own base path.
        /// </summary>
        public DataShareControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataShareControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public DataShareControllerApi(Configuration configuration)
        {
            // With no configuration given, whatever Configuration.Default returns is used. The
            // parameterless constructor casts null to Configuration so that the call selects this
            // overload rather than the string one.
            Configuration = configuration ?? Configuration.Default;
            // Execute and ExecuteAsync pass this factory to ApiClient on every call, so a factory
            // assigned after construction applies from the next request on.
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
            // Reports the base URL held by the ApiClient's RestClient, the same client the helpers
            // below use to create and run requests.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Creates every request in this class through Configuration.ApiClient. Operations with a
        /// body pass it here; the rest leave it null. Templates keep their brace names for the Path
        /// calls chained afterwards.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Sends the request through ApiClient together with the operation name and the current
        /// ExceptionFactory, and returns the whole ApiResponse, from which the data-only variants
        /// take .Data.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Async form of Execute that forwards the caller's token to ApiClient. It accepts no
        /// returnType argument, so the result type comes only from T.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Bodiless PUT that confirms an invite. Unlike the other builders here, it takes id before
        /// teamId, even though the route lists teamId first. Each value is paired with its
        /// placeholder name, so the Path calls need not follow the route's order.
        /// </summary>
        private IRestRequest ConfirmDataShareInviteRequest(long id, long teamId)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/data-share-invites/{id}/confirm")
                .Path("id", id).Path("teamId", teamId);
        /// <summary>
        /// Callers pass the invite id first and the team second, following this method's parameter
        /// order. The result is returned as a FarmDataShareDTO.
        /// </summary>
        public FarmDataShareDTO ConfirmDataShareInvite(long id, long teamId)
            => ConfirmDataShareInviteWithHttpInfo(id, teamId).Data;
        public ApiResponse<FarmDataShareDTO> ConfirmDataShareInviteWithHttpInfo(long id, long teamId)
            => Execute<FarmDataShareDTO>("ConfirmDataShareInvite", ConfirmDataShareInviteRequest(id, teamId));
        /// <summary>
        /// The request is created before the await. ConfigureAwait(false) lets the continuation run
        /// without returning to the caller's synchronization context, and it simply returns .Data.
        /// </summary>
        public async Task<FarmDataShareDTO> ConfirmDataShareInviteAsync(long id, long teamId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDataShareDTO>("ConfirmDataShareInvite", ConfirmDataShareInviteRequest(id, teamId), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ApiResponse task unawaited, so status and data are read by the caller when
        /// it completes.
        /// </summary>
        public Task<ApiResponse<FarmDataShareDTO>> ConfirmDataShareInviteWithHttpInfoAsync(long id, long teamId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDataShareDTO>("ConfirmDataShareInvite", ConfirmDataShareInviteRequest(id, teamId), cancellationToken);

        /// <summary>
        /// POST to a route with no team or id segment. The whole list of new invites travels as one
        /// body, so creating several invites takes a single request.
        /// </summary>
        private IRestRequest CreateDataShareInviteRequest(List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO)
            => NewRequest(Method.POST, "/api/data-share-invites", newFarmDataShareInviteDTO);
        /// <summary>
        /// The reply is deserialized as a list of InviteFarmDataShareDTO, a different type from the
        /// NewFarmDataShareInviteDTO items that were sent.
        /// </summary>
        public List<InviteFarmDataShareDTO> CreateDataShareInvite(List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO)
            => CreateDataShareInviteWithHttpInfo(newFarmDataShareInviteDTO).Data;
        public ApiResponse<List<InviteFarmDataShareDTO>> CreateDataShareInviteWithHttpInfo(List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO)
            => Execute<List<InviteFarmDataShareDTO>>("CreateDataShareInvite", CreateDataShareInviteRequest(newFarmDataShareInviteDTO));
        public async Task<List<InviteFarmDataShareDTO>> CreateDataShareInviteAsync(List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<InviteFarmDataShareDTO>>("CreateDataShareInvite", CreateDataShareInviteRequest(newFarmDataShareInviteDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<InviteFarmDataShareDTO>>> CreateDataShareInviteWithHttpInfoAsync(List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<InviteFarmDataShareDTO>>("CreateDataShareInvite", CreateDataShareInviteRequest(newFarmDataShareInviteDTO), cancellationToken);

        /// <summary>
        /// Bodiless PUT keyed only by invite id. Unlike confirm, no team segment is needed in the
        /// route.
        /// </summary>
        private IRestRequest DeclineDataShareInviteRequest(long id)
            => NewRequest(Method.PUT, "/api/data-share-invites/{id}/decline")
                .Path("id", id);
        /// <summary>
        /// The result is deserialized as a plain long rather than a DTO. The number's meaning is
        /// set by the server, not by this client.
        /// </summary>
        public long DeclineDataShareInvite(long id)
            => DeclineDataShareInviteWithHttpInfo(id).Data;
        /// <summary>
        /// Execute&lt;long&gt; types the response data as a long, so the WithHttpInfo form returns
        /// that number alongside the rest of the response.
        /// </summary>
        public ApiResponse<long> DeclineDataShareInviteWithHttpInfo(long id)
            => Execute<long>("DeclineDataShareInvite", DeclineDataShareInviteRequest(id));
        public async Task<long> DeclineDataShareInviteAsync(long id, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeclineDataShareInvite", DeclineDataShareInviteRequest(id), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeclineDataShareInviteWithHttpInfoAsync(long id, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeclineDataShareInvite", DeclineDataShareInviteRequest(id), cancellationToken);

        /// <summary>
        /// DELETE that carries a DeleteFarmDataShareDTO body. NewRequest receives it the same way
        /// PUT and POST bodies are passed.
        /// </summary>
        private IRestRequest DeleteDataShareRequest(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/data-shares/{id}", deleteFarmDataShareDTO)
                .Path("teamId", teamId).Path("id", id);
        /// <summary>
        /// Returns only the long from the response body, like the other delete and decline
        /// operations in this class.
        /// </summary>
        public long DeleteDataShare(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO)
            => DeleteDataShareWithHttpInfo(teamId, id, deleteFarmDataShareDTO).Data;
        public ApiResponse<long> DeleteDataShareWithHttpInfo(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO)
            => Execute<long>("DeleteDataShare", DeleteDataShareRequest(teamId, id, deleteFarmDataShareDTO));
        public async Task<long> DeleteDataShareAsync(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteDataShare", DeleteDataShareRequest(teamId, id, deleteFarmDataShareDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteDataShareWithHttpInfoAsync(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteDataShare", DeleteDataShareRequest(teamId, id, deleteFarmDataShareDTO), cancellationToken);

        /// <summary>
        /// Same parameters and body type as DeleteDataShare, but on the "/recipient" sub-route. The
        /// two deletes differ only in path, and both return a long.
        /// </summary>
        private IRestRequest DeleteDataShareAsRecipientRequest(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/data-shares/{id}/recipient", deleteFarmDataShareDTO)
                .Path("teamId", teamId).Path("id", id);
        /// <summary>
        /// Data-only variant of the recipient delete. It rebuilds the request with the same three
        /// arguments each time it is called.
        /// </summary>
        public long DeleteDataShareAsRecipient(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO)
            => DeleteDataShareAsRecipientWithHttpInfo(teamId, id, deleteFarmDataShareDTO).Data;
        public ApiResponse<long> DeleteDataShareAsRecipientWithHttpInfo(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO)
            => Execute<long>("DeleteDataShareAsRecipient", DeleteDataShareAsRecipientRequest(teamId, id, deleteFarmDataShareDTO));
        public async Task<long> DeleteDataShareAsRecipientAsync(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteDataShareAsRecipient", DeleteDataShareAsRecipientRequest(teamId, id, deleteFarmDataShareDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteDataShareAsRecipientWithHttpInfoAsync(long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteDataShareAsRecipient", DeleteDataShareAsRecipientRequest(teamId, id, deleteFarmDataShareDTO), cancellationToken);

        /// <summary>
        /// Bodiless GET keyed by farm id alone, with no team segment. The result is read as a long.
        /// </summary>
        private IRestRequest FarmInviteTeamIdCheckRequest(long farmId)
            => NewRequest(Method.GET, "/api/farms/{farmId}/invite-team-check")
                .Path("farmId", farmId);
        /// <summary>
        /// Returns just the long from the response. Use the WithHttpInfo form when the full
        /// response is needed.
        /// </summary>
        public long FarmInviteTeamIdCheck(long farmId)
            => FarmInviteTeamIdCheckWithHttpInfo(farmId).Data;
        public ApiResponse<long> FarmInviteTeamIdCheckWithHttpInfo(long farmId)
            => Execute<long>("FarmInviteTeamIdCheck", FarmInviteTeamIdCheckRequest(farmId));
        public async Task<long> FarmInviteTeamIdCheckAsync(long farmId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("FarmInviteTeamIdCheck", FarmInviteTeamIdCheckRequest(farmId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> FarmInviteTeamIdCheckWithHttpInfoAsync(long farmId, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("FarmInviteTeamIdCheck", FarmInviteTeamIdCheckRequest(farmId), cancellationToken);

        /// <summary>
        /// The parameter here is dataShareId, bound under the matching "dataShareId" placeholder,
        /// while the update, transfer and delete routes for the same resource use "id".
        /// </summary>
        private IRestRequest GetDataShareByIdRequest(long teamId, long dataShareId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/data-shares/{dataShareId}")
                .Path("teamId", teamId).Path("dataShareId", dataShareId);
        public FarmDataShareDTO GetDataShareById(long teamId, long dataShareId)
            => GetDataShareByIdWithHttpInfo(teamId, dataShareId).Data;
        public ApiResponse<FarmDataShareDTO> GetDataShareByIdWithHttpInfo(long teamId, long dataShareId)
            => Execute<FarmDataShareDTO>("GetDataShareById", GetDataShareByIdRequest(teamId, dataShareId));
        public async Task<FarmDataShareDTO> GetDataShareByIdAsync(long teamId, long dataShareId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDataShareDTO>("GetDataShareById", GetDataShareByIdRequest(teamId, dataShareId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDataShareDTO>> GetDataShareByIdWithHttpInfoAsync(long teamId, long dataShareId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDataShareDTO>("GetDataShareById", GetDataShareByIdRequest(teamId, dataShareId), cancellationToken);

        /// <summary>
        /// Recipient-side read with the same parameters and result type as GetDataShareById. Only
        /// the "/recipient" suffix of the route differs.
        /// </summary>
        private IRestRequest GetDataShareByIdAsRecipientRequest(long teamId, long dataShareId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/data-shares/{dataShareId}/recipient")
                .Path("teamId", teamId).Path("dataShareId", dataShareId);
        public FarmDataShareDTO GetDataShareByIdAsRecipient(long teamId, long dataShareId)
            => GetDataShareByIdAsRecipientWithHttpInfo(teamId, dataShareId).Data;
        public ApiResponse<FarmDataShareDTO> GetDataShareByIdAsRecipientWithHttpInfo(long teamId, long dataShareId)
            => Execute<FarmDataShareDTO>("GetDataShareByIdAsRecipient", GetDataShareByIdAsRecipientRequest(teamId, dataShareId));
        public async Task<FarmDataShareDTO> GetDataShareByIdAsRecipientAsync(long teamId, long dataShareId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDataShareDTO>("GetDataShareByIdAsRecipient", GetDataShareByIdAsRecipientRequest(teamId, dataShareId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDataShareDTO>> GetDataShareByIdAsRecipientWithHttpInfoAsync(long teamId, long dataShareId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDataShareDTO>("GetDataShareByIdAsRecipient", GetDataShareByIdAsRecipientRequest(teamId, dataShareId), cancellationToken);

        /// <summary>
        /// Singular "/data-share" route returning one FarmDataShareDTO. The plural "/data-shares"
        /// builder further down returns a list for the same team and customer.
        /// </summary>
        private IRestRequest GetDataShareForCustomerRequest(long teamId, long customerId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/customers/{customerId}/data-share")
                .Path("teamId", teamId).Path("customerId", customerId);
        /// <summary>
        /// Returns a single DTO taken from .Data. The list form is GetDataSharesForCustomer.
        /// </summary>
        public FarmDataShareDTO GetDataShareForCustomer(long teamId, long customerId)
            => GetDataShareForCustomerWithHttpInfo(teamId, customerId).Data;
        public ApiResponse<FarmDataShareDTO> GetDataShareForCustomerWithHttpInfo(long teamId, long customerId)
            => Execute<FarmDataShareDTO>("GetDataShareForCustomer", GetDataShareForCustomerRequest(teamId, customerId));
        public async Task<FarmDataShareDTO> GetDataShareForCustomerAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDataShareDTO>("GetDataShareForCustomer", GetDataShareForCustomerRequest(teamId, customerId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDataShareDTO>> GetDataShareForCustomerWithHttpInfoAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDataShareDTO>("GetDataShareForCustomer", GetDataShareForCustomerRequest(teamId, customerId), cancellationToken);

        /// <summary>
        /// Farm counterpart of the customer read. The singular route is keyed by team and farm and
        /// yields one FarmDataShareDTO.
        /// </summary>
        private IRestRequest GetDataShareForFarmRequest(long teamId, long farmId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}/data-share")
                .Path("teamId", teamId).Path("farmId", farmId);
        public FarmDataShareDTO GetDataShareForFarm(long teamId, long farmId)
            => GetDataShareForFarmWithHttpInfo(teamId, farmId).Data;
        public ApiResponse<FarmDataShareDTO> GetDataShareForFarmWithHttpInfo(long teamId, long farmId)
            => Execute<FarmDataShareDTO>("GetDataShareForFarm", GetDataShareForFarmRequest(teamId, farmId));
        public async Task<FarmDataShareDTO> GetDataShareForFarmAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDataShareDTO>("GetDataShareForFarm", GetDataShareForFarmRequest(teamId, farmId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDataShareDTO>> GetDataShareForFarmWithHttpInfoAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDataShareDTO>("GetDataShareForFarm", GetDataShareForFarmRequest(teamId, farmId), cancellationToken);

        /// <summary>
        /// Takes no parameters and binds no path values, so the route is fixed. Nothing in the
        /// request itself names whose invites are listed.
        /// </summary>
        private IRestRequest GetDataShareInvitesForUserRequest()
            => NewRequest(Method.GET, "/api/data-share-invites");
        /// <summary>
        /// Returns the deserialized list of InviteFarmDataShareDTO, the same item type that
        /// CreateDataShareInvite returns.
        /// </summary>
        public List<InviteFarmDataShareDTO> GetDataShareInvitesForUser()
            => GetDataShareInvitesForUserWithHttpInfo().Data;
        public ApiResponse<List<InviteFarmDataShareDTO>> GetDataShareInvitesForUserWithHttpInfo()
            => Execute<List<InviteFarmDataShareDTO>>("GetDataShareInvitesForUser", GetDataShareInvitesForUserRequest());
        public async Task<List<InviteFarmDataShareDTO>> GetDataShareInvitesForUserAsync(CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<InviteFarmDataShareDTO>>("GetDataShareInvitesForUser", GetDataShareInvitesForUserRequest(), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<InviteFarmDataShareDTO>>> GetDataShareInvitesForUserWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<List<InviteFarmDataShareDTO>>("GetDataShareInvitesForUser", GetDataShareInvitesForUserRequest(), cancellationToken);

        /// <summary>
        /// Plural customer route returning List&lt;FarmDataShareDTO&gt;, as opposed to the single
        /// DTO from the "/data-share" route.
        /// </summary>
        private IRestRequest GetDataSharesForCustomerRequest(long teamId, long customerId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/customers/{customerId}/data-shares")
                .Path("teamId", teamId).Path("customerId", customerId);
        public List<FarmDataShareDTO> GetDataSharesForCustomer(long teamId, long customerId)
            => GetDataSharesForCustomerWithHttpInfo(teamId, customerId).Data;
        public ApiResponse<List<FarmDataShareDTO>> GetDataSharesForCustomerWithHttpInfo(long teamId, long customerId)
            => Execute<List<FarmDataShareDTO>>("GetDataSharesForCustomer", GetDataSharesForCustomerRequest(teamId, customerId));
        public async Task<List<FarmDataShareDTO>> GetDataSharesForCustomerAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<FarmDataShareDTO>>("GetDataSharesForCustomer", GetDataSharesForCustomerRequest(teamId, customerId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<FarmDataShareDTO>>> GetDataSharesForCustomerWithHttpInfoAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<FarmDataShareDTO>>("GetDataSharesForCustomer", GetDataSharesForCustomerRequest(teamId, customerId), cancellationToken);

        /// <summary>
        /// Plural farm route returning a list, paired with the singular GetDataShareForFarm above.
        /// </summary>
        private IRestRequest GetDataSharesForFarmRequest(long teamId, long farmId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}/data-shares")
                .Path("teamId", teamId).Path("farmId", farmId);
        public List<FarmDataShareDTO> GetDataSharesForFarm(long teamId, long farmId)
            => GetDataSharesForFarmWithHttpInfo(teamId, farmId).Data;
        public ApiResponse<List<FarmDataShareDTO>> GetDataSharesForFarmWithHttpInfo(long teamId, long farmId)
            => Execute<List<FarmDataShareDTO>>("GetDataSharesForFarm", GetDataSharesForFarmRequest(teamId, farmId));
        public async Task<List<FarmDataShareDTO>> GetDataSharesForFarmAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<FarmDataShareDTO>>("GetDataSharesForFarm", GetDataSharesForFarmRequest(teamId, farmId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<FarmDataShareDTO>>> GetDataSharesForFarmWithHttpInfoAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<FarmDataShareDTO>>("GetDataSharesForFarm", GetDataSharesForFarmRequest(teamId, farmId), cancellationToken);

        /// <summary>
        /// Bodiless PUT to the "/transfer" sub-route of a share. The response is deserialized as a
        /// bool.
        /// </summary>
        private IRestRequest TransferDataShareRequest(long teamId, long id)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/data-shares/{id}/transfer")
                .Path("teamId", teamId).Path("id", id);
        /// <summary>
        /// Returns only the boolean from the body. The WithHttpInfo variants expose the rest of the
        /// response.
        /// </summary>
        public bool TransferDataShare(long teamId, long id)
            => TransferDataShareWithHttpInfo(teamId, id).Data;
        public ApiResponse<bool> TransferDataShareWithHttpInfo(long teamId, long id)
            => Execute<bool>("TransferDataShare", TransferDataShareRequest(teamId, id));
        public async Task<bool> TransferDataShareAsync(long teamId, long id, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("TransferDataShare", TransferDataShareRequest(teamId, id), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> TransferDataShareWithHttpInfoAsync(long teamId, long id, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("TransferDataShare", TransferDataShareRequest(teamId, id), cancellationToken);

        /// <summary>
        /// PUT with UpdateFarmDataShareDTO as body, on the same URL shape that GetDataShareById
        /// reads with GET and DeleteDataShare removes with DELETE. Only the HTTP method and body
        /// tell the three apart.
        /// </summary>
        private IRestRequest UpdateDataShareRequest(long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/data-shares/{id}", updateFarmDataShareDTO)
                .Path("teamId", teamId).Path("id", id);
        /// <summary>
        /// Returns the updated share as the same FarmDataShareDTO type the reads return, not as the
        /// update type that was sent.
        /// </summary>
        public FarmDataShareDTO UpdateDataShare(long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO)
            => UpdateDataShareWithHttpInfo(teamId, id, updateFarmDataShareDTO).Data;
        public ApiResponse<FarmDataShareDTO> UpdateDataShareWithHttpInfo(long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO)
            => Execute<FarmDataShareDTO>("UpdateDataShare", UpdateDataShareRequest(teamId, id, updateFarmDataShareDTO));
        public async Task<FarmDataShareDTO> UpdateDataShareAsync(long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FarmDataShareDTO>("UpdateDataShare", UpdateDataShareRequest(teamId, id, updateFarmDataShareDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FarmDataShareDTO>> UpdateDataShareWithHttpInfoAsync(long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FarmDataShareDTO>("UpdateDataShare", UpdateDataShareRequest(teamId, id, updateFarmDataShareDTO), cancellationToken);
    }
}
