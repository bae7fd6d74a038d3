/*
 * Exposes the operation endpoints of the service under a group path, with one private builder per
 * endpoint and four public forms that share it: data-only and full-response, each as a blocking
 * call and as a task. The builders fix verb, path and parameters, and Execute and ExecuteAsync
 * hand each request with the endpoint's name and this instance's ExceptionFactory to
 * Configuration.ApiClient. Create, read, update and delete of a single operation work by groupId
 * and operationId, while the paged query takes groupId plus query filters.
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
    public partial class OperationControllerApi : IOperationControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="OperationControllerApi"/> class on the default configuration.
        /// </summary>
        public OperationControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="OperationControllerApi"/> class with its own base path.
        /// </summary>
        public OperationControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="OperationControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public OperationControllerApi(Configuration configuration)
        {
            // Both the parameterless constructor and a null argument end up on the shared
            // Configuration.Default; pass a distinct Configuration when this client must not
            // follow changes made to the default.
            Configuration = configuration ?? Configuration.Default;
            // Each instance starts with the default exception hook and can replace its own
            // ExceptionFactory property without touching other instances.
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
            // Reports the RestClient's base address as text; it throws if the client has no
            // BaseUrl, so it cannot serve to test whether one is set.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// The new, delete and update DTOs go in as body; the GET builders pass none.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Used by both async forms of every endpoint; the token is forwarded to the ApiClient call
        /// without being checked here.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// POST that adds an operation to a group from a NewOperationDTO body; the response is read
        /// as an OperationDTO.
        /// </summary>
        private IRestRequest AddOperationRequest(long groupId, NewOperationDTO newOperationDTO)
            => NewRequest(Method.POST, "/api/groups/{groupId}/operations", newOperationDTO)
                .Path("groupId", groupId);
        public OperationDTO AddOperation(long groupId, NewOperationDTO newOperationDTO)
            => AddOperationWithHttpInfo(groupId, newOperationDTO).Data;
        public ApiResponse<OperationDTO> AddOperationWithHttpInfo(long groupId, NewOperationDTO newOperationDTO)
            => Execute<OperationDTO>("AddOperation", AddOperationRequest(groupId, newOperationDTO));
        /// <summary>
        /// Awaits the full response and then takes Data; ConfigureAwait(false) keeps the
        /// continuation off the caller's context, as in every async data form here.
        /// </summary>
        public async Task<OperationDTO> AddOperationAsync(long groupId, NewOperationDTO newOperationDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<OperationDTO>("AddOperation", AddOperationRequest(groupId, newOperationDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns ExecuteAsync's task without awaiting, so the caller gets the status code and
        /// headers along with the data.
        /// </summary>
        public Task<ApiResponse<OperationDTO>> AddOperationWithHttpInfoAsync(long groupId, NewOperationDTO newOperationDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<OperationDTO>("AddOperation", AddOperationRequest(groupId, newOperationDTO), cancellationToken);

        /// <summary>
        /// DELETE with a DeleteOperationDTO body as well as both ids in the path; the call returns
        /// an OperationDTO rather than a flag.
        /// </summary>
        private IRestRequest DeleteOperationRequest(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO)
            => NewRequest(Method.DELETE, "/api/groups/{groupId}/operations/{operationId}", deleteOperationDTO)
                .Path("groupId", groupId).Path("operationId", operationId);
        public OperationDTO DeleteOperation(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO)
            => DeleteOperationWithHttpInfo(groupId, operationId, deleteOperationDTO).Data;
        public ApiResponse<OperationDTO> DeleteOperationWithHttpInfo(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO)
            => Execute<OperationDTO>("DeleteOperation", DeleteOperationRequest(groupId, operationId, deleteOperationDTO));
        public async Task<OperationDTO> DeleteOperationAsync(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<OperationDTO>("DeleteOperation", DeleteOperationRequest(groupId, operationId, deleteOperationDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<OperationDTO>> DeleteOperationWithHttpInfoAsync(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<OperationDTO>("DeleteOperation", DeleteOperationRequest(groupId, operationId, deleteOperationDTO), cancellationToken);

        /// <summary>
        /// Single read with no body, only the two path ids.
        /// </summary>
        private IRestRequest GetOperationByIdRequest(long groupId, long operationId)
            => NewRequest(Method.GET, "/api/groups/{groupId}/operations/{operationId}")
                .Path("groupId", groupId).Path("operationId", operationId);
        public OperationDTO GetOperationById(long groupId, long operationId)
            => GetOperationByIdWithHttpInfo(groupId, operationId).Data;
        public ApiResponse<OperationDTO> GetOperationByIdWithHttpInfo(long groupId, long operationId)
            => Execute<OperationDTO>("GetOperationById", GetOperationByIdRequest(groupId, operationId));
        public async Task<OperationDTO> GetOperationByIdAsync(long groupId, long operationId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<OperationDTO>("GetOperationById", GetOperationByIdRequest(groupId, operationId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<OperationDTO>> GetOperationByIdWithHttpInfoAsync(long groupId, long operationId, CancellationToken cancellationToken = default)
            => ExecuteAsync<OperationDTO>("GetOperationById", GetOperationByIdRequest(groupId, operationId), cancellationToken);

        /// <summary>
        /// Paged search: pageable, nameSearch and jobType all go into the query, and the two
        /// filters default to null so a caller can page through a group without filtering.
        /// </summary>
        private IRestRequest QueryOperationsByGroupIdRequest(long groupId, Pageable pageable, string nameSearch = null, string jobType = null)
            => NewRequest(Method.GET, "/api/groups/{groupId}/operations")
                .Path("groupId", groupId).Query("pageable", pageable).Query("nameSearch", nameSearch)
                .Query("jobType", jobType);
        /// <summary>
        /// The result type is a page object, not a list, and comes through the WithHttpInfo form
        /// like every other data-only call.
        /// </summary>
        public PageOperationDTO QueryOperationsByGroupId(long groupId, Pageable pageable, string nameSearch = null, string jobType = null)
            => QueryOperationsByGroupIdWithHttpInfo(groupId, pageable, nameSearch, jobType).Data;
        public ApiResponse<PageOperationDTO> QueryOperationsByGroupIdWithHttpInfo(long groupId, Pageable pageable, string nameSearch = null, string jobType = null)
            => Execute<PageOperationDTO>("QueryOperationsByGroupId", QueryOperationsByGroupIdRequest(groupId, pageable, nameSearch, jobType));
        public async Task<PageOperationDTO> QueryOperationsByGroupIdAsync(long groupId, Pageable pageable, string nameSearch = null, string jobType = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PageOperationDTO>("QueryOperationsByGroupId", QueryOperationsByGroupIdRequest(groupId, pageable, nameSearch, jobType), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PageOperationDTO>> QueryOperationsByGroupIdWithHttpInfoAsync(long groupId, Pageable pageable, string nameSearch = null, string jobType = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<PageOperationDTO>("QueryOperationsByGroupId", QueryOperationsByGroupIdRequest(groupId, pageable, nameSearch, jobType), cancellationToken);

        /// <summary>
        /// PUT to the same path as GetOperationById and DeleteOperation, with an UpdateOperationDTO
        /// body; the three differ only in verb and body.
        /// </summary>
        private IRestRequest UpdateOperationRequest(long groupId, long operationId, UpdateOperationDTO updateOperationDTO)
            => NewRequest(Method.PUT, "/api/groups/{groupId}/operations/{operationId}", updateOperationDTO)
                .Path("groupId", groupId).Path("operationId", operationId);
        public OperationDTO UpdateOperation(long groupId, long operationId, UpdateOperationDTO updateOperationDTO)
            => UpdateOperationWithHttpInfo(groupId, operationId, updateOperationDTO).Data;
        public ApiResponse<OperationDTO> UpdateOperationWithHttpInfo(long groupId, long operationId, UpdateOperationDTO updateOperationDTO)
            => Execute<OperationDTO>("UpdateOperation", UpdateOperationRequest(groupId, operationId, updateOperationDTO));
        public async Task<OperationDTO> UpdateOperationAsync(long groupId, long operationId, UpdateOperationDTO updateOperationDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<OperationDTO>("UpdateOperation", UpdateOperationRequest(groupId, operationId, updateOperationDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Last of the four update forms; like the other WithHttpInfoAsync methods it is not async,
        /// so a failure while building the request is thrown directly rather than through the task.
        /// </summary>
        public Task<ApiResponse<OperationDTO>> UpdateOperationWithHttpInfoAsync(long groupId, long operationId, UpdateOperationDTO updateOperationDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<OperationDTO>("UpdateOperation", UpdateOperationRequest(groupId, operationId, updateOperationDTO), cancellationToken);
    }
}
