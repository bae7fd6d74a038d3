/*
 * Wraps team-scoped customer endpoints: creating a customer, asking whether one can be deleted,
 * deleting it, fetching it by id or by external reference id, paged searches across several team
 * ids, updating it and updating its sync status. Each endpoint has one private builder that makes
 * the request through NewRequest, fills path placeholders and query values and attaches any DTO
 * body. Four public forms hand that request to Execute or ExecuteAsync and return either Data
 * alone or the whole ApiResponse. Every call depends on Configuration.ApiClient and passes
 * ExceptionFactory along, so both must be in place before an endpoint method runs.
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
    public partial class CustomerControllerApi : ICustomerControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CustomerControllerApi"/> class on the default configuration.
        /// </summary>
        public CustomerControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CustomerControllerApi"/> class with its own base path.
        /// </summary>
        public CustomerControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CustomerControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public CustomerControllerApi(Configuration configuration)
        {
            // After this line Configuration is never null. Every helper below dereferences
            // Configuration.ApiClient without a check, so assigning null to the property later
            // makes the next request throw NullReferenceException.
            Configuration = configuration ?? Configuration.Default;
            // Execute and ExecuteAsync read this property on each call, so a factory assigned
            // after construction applies to all later requests.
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
            // Comes from the RestClient held by Configuration.ApiClient, so it reflects whatever
            // that client holds when called.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// All builders go through here. body is null for the GET endpoints and is the DTO for the
        /// POST, PUT and DELETE endpoints that carry one.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// returnType defaults to null and no method here supplies it, so responses are read as T
        /// alone. methodName travels with ExceptionFactory to ApiClient.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Takes no returnType, unlike Execute, and forwards the CancellationToken unchanged.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Each public form calls this builder afresh, so no request object is shared between
        /// calls. teamId fills the {teamId} placeholder and newCustomerDTO becomes the body.
        /// </summary>
        private IRestRequest AddCustomerRequest(long teamId, NewCustomerDTO newCustomerDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/customers", newCustomerDTO)
                .Path("teamId", teamId);
        /// <summary>
        /// Keeps only Data. AddCustomerWithHttpInfo is the form that keeps the status and headers.
        /// </summary>
        public CustomerDTO AddCustomer(long teamId, NewCustomerDTO newCustomerDTO)
            => AddCustomerWithHttpInfo(teamId, newCustomerDTO).Data;
        public ApiResponse<CustomerDTO> AddCustomerWithHttpInfo(long teamId, NewCustomerDTO newCustomerDTO)
            => Execute<CustomerDTO>("AddCustomer", AddCustomerRequest(teamId, newCustomerDTO));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation run without the caller's synchronization
        /// context, so a caller that blocks on this task does not deadlock.
        /// </summary>
        public async Task<CustomerDTO> AddCustomerAsync(long teamId, NewCustomerDTO newCustomerDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<CustomerDTO>("AddCustomer", AddCustomerRequest(teamId, newCustomerDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns ExecuteAsync's task directly, with no async state machine, and keeps the full
        /// ApiResponse.
        /// </summary>
        public Task<ApiResponse<CustomerDTO>> AddCustomerWithHttpInfoAsync(long teamId, NewCustomerDTO newCustomerDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<CustomerDTO>("AddCustomer", AddCustomerRequest(teamId, newCustomerDTO), cancellationToken);

        /// <summary>
        /// Uses POST because the check carries a DeleteCustomerDTO body. Its URL is the delete URL
        /// plus /can-delete, so the same DTO can be sent here first and then to DeleteCustomer.
        /// </summary>
        private IRestRequest CanDeleteCustomerRequest(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/customers/{customerId}/can-delete", deleteCustomerDTO)
                .Path("teamId", teamId).Path("customerId", customerId);
        /// <summary>
        /// The answer is deserialized as a bool taken from Data.
        /// </summary>
        public bool CanDeleteCustomer(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO)
            => CanDeleteCustomerWithHttpInfo(teamId, customerId, deleteCustomerDTO).Data;
        public ApiResponse<bool> CanDeleteCustomerWithHttpInfo(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO)
            => Execute<bool>("CanDeleteCustomer", CanDeleteCustomerRequest(teamId, customerId, deleteCustomerDTO));
        /// <summary>
        /// Awaits with ConfigureAwait(false) and unwraps Data, so the caller sees only the bool.
        /// </summary>
        public async Task<bool> CanDeleteCustomerAsync(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("CanDeleteCustomer", CanDeleteCustomerRequest(teamId, customerId, deleteCustomerDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> CanDeleteCustomerWithHttpInfoAsync(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("CanDeleteCustomer", CanDeleteCustomerRequest(teamId, customerId, deleteCustomerDTO), cancellationToken);

        /// <summary>
        /// Sends a DELETE that carries a body, the same DeleteCustomerDTO type that
        /// CanDeleteCustomerRequest uses.
        /// </summary>
        private IRestRequest DeleteCustomerRequest(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/customers/{customerId}", deleteCustomerDTO)
                .Path("teamId", teamId).Path("customerId", customerId);
        /// <summary>
        /// The response is deserialized as a long and only Data is returned.
        /// </summary>
        public long DeleteCustomer(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO)
            => DeleteCustomerWithHttpInfo(teamId, customerId, deleteCustomerDTO).Data;
        public ApiResponse<long> DeleteCustomerWithHttpInfo(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO)
            => Execute<long>("DeleteCustomer", DeleteCustomerRequest(teamId, customerId, deleteCustomerDTO));
        /// <summary>
        /// Same request as DeleteCustomer, but the CancellationToken lets the caller abandon the
        /// wait.
        /// </summary>
        public async Task<long> DeleteCustomerAsync(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteCustomer", DeleteCustomerRequest(teamId, customerId, deleteCustomerDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteCustomerWithHttpInfoAsync(long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteCustomer", DeleteCustomerRequest(teamId, customerId, deleteCustomerDTO), cancellationToken);

        /// <summary>
        /// Unlike customerId, externalReferenceId is a string placed in the path. Team 7 and "ABC"
        /// give a GET to /api/teams/7/customers/external/ABC.
        /// </summary>
        private IRestRequest GetCustomerByExternalReferenceIdRequest(long teamId, string externalReferenceId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/customers/external/{externalReferenceId}")
                .Path("teamId", teamId).Path("externalReferenceId", externalReferenceId);
        /// <summary>
        /// Returns the same CustomerDTO type as GetCustomerById; only the lookup key differs.
        /// </summary>
        public CustomerDTO GetCustomerByExternalReferenceId(long teamId, string externalReferenceId)
            => GetCustomerByExternalReferenceIdWithHttpInfo(teamId, externalReferenceId).Data;
        public ApiResponse<CustomerDTO> GetCustomerByExternalReferenceIdWithHttpInfo(long teamId, string externalReferenceId)
            => Execute<CustomerDTO>("GetCustomerByExternalReferenceId", GetCustomerByExternalReferenceIdRequest(teamId, externalReferenceId));
        public async Task<CustomerDTO> GetCustomerByExternalReferenceIdAsync(long teamId, string externalReferenceId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<CustomerDTO>("GetCustomerByExternalReferenceId", GetCustomerByExternalReferenceIdRequest(teamId, externalReferenceId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<CustomerDTO>> GetCustomerByExternalReferenceIdWithHttpInfoAsync(long teamId, string externalReferenceId, CancellationToken cancellationToken = default)
            => ExecuteAsync<CustomerDTO>("GetCustomerByExternalReferenceId", GetCustomerByExternalReferenceIdRequest(teamId, externalReferenceId), cancellationToken);

        /// <summary>
        /// GetCustomerById, DeleteCustomer and UpdateCustomer share this URL template, and only the
        /// HTTP method tells them apart. For team 7 and customer 42 they send GET, DELETE and PUT
        /// to /api/teams/7/customers/42.
        /// </summary>
        private IRestRequest GetCustomerByIdRequest(long teamId, long customerId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/customers/{customerId}")
                .Path("teamId", teamId).Path("customerId", customerId);
        public CustomerDTO GetCustomerById(long teamId, long customerId)
            => GetCustomerByIdWithHttpInfo(teamId, customerId).Data;
        /// <summary>
        /// Keeps the full ApiResponse around the CustomerDTO for callers that need the status.
        /// </summary>
        public ApiResponse<CustomerDTO> GetCustomerByIdWithHttpInfo(long teamId, long customerId)
            => Execute<CustomerDTO>("GetCustomerById", GetCustomerByIdRequest(teamId, customerId));
        public async Task<CustomerDTO> GetCustomerByIdAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<CustomerDTO>("GetCustomerById", GetCustomerByIdRequest(teamId, customerId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<CustomerDTO>> GetCustomerByIdWithHttpInfoAsync(long teamId, long customerId, CancellationToken cancellationToken = default)
            => ExecuteAsync<CustomerDTO>("GetCustomerById", GetCustomerByIdRequest(teamId, customerId), cancellationToken);

        /// <summary>
        /// This URL has no {teamId} placeholder. teamId is a list sent as a query value, so one
        /// call can span several teams, and pageable and the optional nameSearch also go on the
        /// query.
        /// </summary>
        private IRestRequest QueryCustomersByTeamIdRequest(List<long> teamId, Pageable pageable, string nameSearch = null)
            => NewRequest(Method.GET, "/api/customers")
                .Query("teamId", teamId).Query("pageable", pageable).Query("nameSearch", nameSearch);
        /// <summary>
        /// nameSearch defaults to null and is passed through as it is.
        /// </summary>
        public PageCustomerDTO QueryCustomersByTeamId(List<long> teamId, Pageable pageable, string nameSearch = null)
            => QueryCustomersByTeamIdWithHttpInfo(teamId, pageable, nameSearch).Data;
        public ApiResponse<PageCustomerDTO> QueryCustomersByTeamIdWithHttpInfo(List<long> teamId, Pageable pageable, string nameSearch = null)
            => Execute<PageCustomerDTO>("QueryCustomersByTeamId", QueryCustomersByTeamIdRequest(teamId, pageable, nameSearch));
        /// <summary>
        /// nameSearch comes before cancellationToken, so a caller who wants a token without a name
        /// search must pass null for it or name the token argument.
        /// </summary>
        public async Task<PageCustomerDTO> QueryCustomersByTeamIdAsync(List<long> teamId, Pageable pageable, string nameSearch = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PageCustomerDTO>("QueryCustomersByTeamId", QueryCustomersByTeamIdRequest(teamId, pageable, nameSearch), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PageCustomerDTO>> QueryCustomersByTeamIdWithHttpInfoAsync(List<long> teamId, Pageable pageable, string nameSearch = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<PageCustomerDTO>("QueryCustomersByTeamId", QueryCustomersByTeamIdRequest(teamId, pageable, nameSearch), cancellationToken);

        /// <summary>
        /// Same parameters and query shape as QueryCustomersByTeamIdRequest. Only the /with-farms
        /// path and the page type read back differ, so a parameter change to one query leaves the
        /// other untouched.
        /// </summary>
        private IRestRequest QueryCustomersWithFarmsByTeamIdRequest(List<long> teamId, Pageable pageable, string nameSearch = null)
            => NewRequest(Method.GET, "/api/customers/with-farms")
                .Query("teamId", teamId).Query("pageable", pageable).Query("nameSearch", nameSearch);
        /// <summary>
        /// Returns a PageCustomerWithFarmsWithoutFieldsDTO, which is a different page type from the
        /// one QueryCustomersByTeamId returns.
        /// </summary>
        public PageCustomerWithFarmsWithoutFieldsDTO QueryCustomersWithFarmsByTeamId(List<long> teamId, Pageable pageable, string nameSearch = null)
            => QueryCustomersWithFarmsByTeamIdWithHttpInfo(teamId, pageable, nameSearch).Data;
        public ApiResponse<PageCustomerWithFarmsWithoutFieldsDTO> QueryCustomersWithFarmsByTeamIdWithHttpInfo(List<long> teamId, Pageable pageable, string nameSearch = null)
            => Execute<PageCustomerWithFarmsWithoutFieldsDTO>("QueryCustomersWithFarmsByTeamId", QueryCustomersWithFarmsByTeamIdRequest(teamId, pageable, nameSearch));
        /// <summary>
        /// Unwraps Data after awaiting, with the same optional-argument order as
        /// QueryCustomersByTeamIdAsync.
        /// </summary>
        public async Task<PageCustomerWithFarmsWithoutFieldsDTO> QueryCustomersWithFarmsByTeamIdAsync(List<long> teamId, Pageable pageable, string nameSearch = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PageCustomerWithFarmsWithoutFieldsDTO>("QueryCustomersWithFarmsByTeamId", QueryCustomersWithFarmsByTeamIdRequest(teamId, pageable, nameSearch), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PageCustomerWithFarmsWithoutFieldsDTO>> QueryCustomersWithFarmsByTeamIdWithHttpInfoAsync(List<long> teamId, Pageable pageable, string nameSearch = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<PageCustomerWithFarmsWithoutFieldsDTO>("QueryCustomersWithFarmsByTeamId", QueryCustomersWithFarmsByTeamIdRequest(teamId, pageable, nameSearch), cancellationToken);

        /// <summary>
        /// Sends a PUT with an UpdateCustomerDTO body to the customer URL and reads a CustomerDTO
        /// back.
        /// </summary>
        private IRestRequest UpdateCustomerRequest(long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/customers/{customerId}", updateCustomerDTO)
                .Path("teamId", teamId).Path("customerId", customerId);
        /// <summary>
        /// Returns only Data, the customer as the response gives it.
        /// </summary>
        public CustomerDTO UpdateCustomer(long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO)
            => UpdateCustomerWithHttpInfo(teamId, customerId, updateCustomerDTO).Data;
        public ApiResponse<CustomerDTO> UpdateCustomerWithHttpInfo(long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO)
            => Execute<CustomerDTO>("UpdateCustomer", UpdateCustomerRequest(teamId, customerId, updateCustomerDTO));
        public async Task<CustomerDTO> UpdateCustomerAsync(long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<CustomerDTO>("UpdateCustomer", UpdateCustomerRequest(teamId, customerId, updateCustomerDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<CustomerDTO>> UpdateCustomerWithHttpInfoAsync(long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<CustomerDTO>("UpdateCustomer", UpdateCustomerRequest(teamId, customerId, updateCustomerDTO), cancellationToken);

        /// <summary>
        /// Adds /synced to the customer URL and sends an UpdateSyncStatusDTO body. The reply is
        /// read as CustomerWithFarmsDTO, not the CustomerDTO that UpdateCustomer returns.
        /// </summary>
        private IRestRequest UpdateCustomerSyncedRequest(long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/customers/{customerId}/synced", updateSyncStatusDTO)
                .Path("teamId", teamId).Path("customerId", customerId);
        /// <summary>
        /// Only Data is kept, so the caller gets the CustomerWithFarmsDTO without the status.
        /// </summary>
        public CustomerWithFarmsDTO UpdateCustomerSynced(long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => UpdateCustomerSyncedWithHttpInfo(teamId, customerId, updateSyncStatusDTO).Data;
        public ApiResponse<CustomerWithFarmsDTO> UpdateCustomerSyncedWithHttpInfo(long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => Execute<CustomerWithFarmsDTO>("UpdateCustomerSynced", UpdateCustomerSyncedRequest(teamId, customerId, updateSyncStatusDTO));
        public async Task<CustomerWithFarmsDTO> UpdateCustomerSyncedAsync(long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<CustomerWithFarmsDTO>("UpdateCustomerSynced", UpdateCustomerSyncedRequest(teamId, customerId, updateSyncStatusDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Hands back ExecuteAsync's task without awaiting it, so the caller gets the whole
        /// ApiResponse when it completes.
        /// </summary>
        public Task<ApiResponse<CustomerWithFarmsDTO>> UpdateCustomerSyncedWithHttpInfoAsync(long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<CustomerWithFarmsDTO>("UpdateCustomerSynced", UpdateCustomerSyncedRequest(teamId, customerId, updateSyncStatusDTO), cancellationToken);
    }
}
