/*
 * Wraps the group-scoped input product endpoints of the REST API (fertiliser, lime and organic
 * inputs) in typed C# calls. Each endpoint has a private builder that creates a request from an
 * HTTP method, a path template and an optional body, then fills in path and query values. Four
 * public variants share that builder. The sync variants go through Execute and the async ones
 * through ExecuteAsync, and both hand the request to Configuration.ApiClient along with the
 * current ExceptionFactory. The plain variants return only the Data of the ApiResponse, while the
 * WithHttpInfo variants return the whole response.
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
    public partial class InputProductControllerApi : IInputProductControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="InputProductControllerApi"/> class on the default configuration.
        /// </summary>
        public InputProductControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="InputProductControllerApi"/> class with its own base path.
        /// </summary>
        public InputProductControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="InputProductControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public InputProductControllerApi(Configuration configuration)
        {
            // A null argument, such as the one the parameterless constructor passes, falls back to
            // Configuration.Default. The basePath constructor instead builds a new Configuration
            // of its own.
            Configuration = configuration ?? Configuration.Default;
            // The factory is copied once, here. Assigning a different Configuration later leaves
            // it unchanged, so set ExceptionFactory explicitly if the new configuration needs a
            // different one.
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
            // Reads the base URL from the RestClient held by the configuration's ApiClient at call
            // time, so it reflects whatever Configuration is assigned now, not the one given at
            // construction.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every request builder below starts here, handing ApiClient the method, the unfilled path
        /// template and the body when there is one.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Passes the current ExceptionFactory on each call, so replacing that property affects
        /// later calls. No endpoint in this class supplies returnType, so it stays null.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Async counterpart of Execute. It has no returnType parameter and forwards the caller's
        /// token to ApiClient.ExecuteAsync.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Builds a POST to the group's fertiliser inputs with the DTO as body. With groupId 7 the
        /// filled placeholder gives /api/groups/7/inputs/fertiliser. A new request is built on
        /// every call, so the four variants below never share one.
        /// </summary>
        private IRestRequest AddFertiliserInputRequest(long groupId, NewFertiliserInputDTO newFertiliserInputDTO)
            => NewRequest(Method.POST, "/api/groups/{groupId}/inputs/fertiliser", newFertiliserInputDTO)
                .Path("groupId", groupId);
        /// <summary>
        /// Unwraps Data from the full response and drops status and headers; use the WithHttpInfo
        /// variant to see those.
        /// </summary>
        public FertiliserInputProductDTO AddFertiliserInput(long groupId, NewFertiliserInputDTO newFertiliserInputDTO)
            => AddFertiliserInputWithHttpInfo(groupId, newFertiliserInputDTO).Data;
        /// <summary>
        /// The operation name string is the same in the sync and async variants of an endpoint;
        /// keep it identical across all four when adding or renaming one.
        /// </summary>
        public ApiResponse<FertiliserInputProductDTO> AddFertiliserInputWithHttpInfo(long groupId, NewFertiliserInputDTO newFertiliserInputDTO)
            => Execute<FertiliserInputProductDTO>("AddFertiliserInput", AddFertiliserInputRequest(groupId, newFertiliserInputDTO));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation that reads Data run without the caller's
        /// synchronization context.
        /// </summary>
        public async Task<FertiliserInputProductDTO> AddFertiliserInputAsync(long groupId, NewFertiliserInputDTO newFertiliserInputDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FertiliserInputProductDTO>("AddFertiliserInput", AddFertiliserInputRequest(groupId, newFertiliserInputDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ApiClient task without awaiting it, so the request is built synchronously
        /// before the task is handed back.
        /// </summary>
        public Task<ApiResponse<FertiliserInputProductDTO>> AddFertiliserInputWithHttpInfoAsync(long groupId, NewFertiliserInputDTO newFertiliserInputDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FertiliserInputProductDTO>("AddFertiliserInput", AddFertiliserInputRequest(groupId, newFertiliserInputDTO), cancellationToken);

        /// <summary>
        /// Same shape as the fertiliser builder, but posts the lime DTO to the lime segment of the
        /// group's inputs.
        /// </summary>
        private IRestRequest AddLimeInputRequest(long groupId, NewLimeInputDTO newLimeInputDTO)
            => NewRequest(Method.POST, "/api/groups/{groupId}/inputs/lime", newLimeInputDTO)
                .Path("groupId", groupId);
        public LimeInputProductDTO AddLimeInput(long groupId, NewLimeInputDTO newLimeInputDTO)
            => AddLimeInputWithHttpInfo(groupId, newLimeInputDTO).Data;
        public ApiResponse<LimeInputProductDTO> AddLimeInputWithHttpInfo(long groupId, NewLimeInputDTO newLimeInputDTO)
            => Execute<LimeInputProductDTO>("AddLimeInput", AddLimeInputRequest(groupId, newLimeInputDTO));
        public async Task<LimeInputProductDTO> AddLimeInputAsync(long groupId, NewLimeInputDTO newLimeInputDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<LimeInputProductDTO>("AddLimeInput", AddLimeInputRequest(groupId, newLimeInputDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<LimeInputProductDTO>> AddLimeInputWithHttpInfoAsync(long groupId, NewLimeInputDTO newLimeInputDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<LimeInputProductDTO>("AddLimeInput", AddLimeInputRequest(groupId, newLimeInputDTO), cancellationToken);

        /// <summary>
        /// Organic inputs follow the same POST pattern; only the path segment, body type and
        /// response type differ.
        /// </summary>
        private IRestRequest AddOrganicInputRequest(long groupId, NewOrganicInputDTO newOrganicInputDTO)
            => NewRequest(Method.POST, "/api/groups/{groupId}/inputs/organic", newOrganicInputDTO)
                .Path("groupId", groupId);
        public OrganicInputProductDTO AddOrganicInput(long groupId, NewOrganicInputDTO newOrganicInputDTO)
            => AddOrganicInputWithHttpInfo(groupId, newOrganicInputDTO).Data;
        public ApiResponse<OrganicInputProductDTO> AddOrganicInputWithHttpInfo(long groupId, NewOrganicInputDTO newOrganicInputDTO)
            => Execute<OrganicInputProductDTO>("AddOrganicInput", AddOrganicInputRequest(groupId, newOrganicInputDTO));
        public async Task<OrganicInputProductDTO> AddOrganicInputAsync(long groupId, NewOrganicInputDTO newOrganicInputDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<OrganicInputProductDTO>("AddOrganicInput", AddOrganicInputRequest(groupId, newOrganicInputDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<OrganicInputProductDTO>> AddOrganicInputWithHttpInfoAsync(long groupId, NewOrganicInputDTO newOrganicInputDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<OrganicInputProductDTO>("AddOrganicInput", AddOrganicInputRequest(groupId, newOrganicInputDTO), cancellationToken);

        /// <summary>
        /// A DELETE that still carries a body: the DeleteInputProductDTO is sent as the request
        /// body, while groupId and inputId fill the two placeholders.
        /// </summary>
        private IRestRequest DeleteInputProductRequest(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO)
            => NewRequest(Method.DELETE, "/api/groups/{groupId}/inputs/{inputId}", deleteInputProductDTO)
                .Path("groupId", groupId).Path("inputId", inputId);
        /// <summary>
        /// The response is typed as object, so the value has no fixed shape here and callers must
        /// inspect it themselves.
        /// </summary>
        public object DeleteInputProduct(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO)
            => DeleteInputProductWithHttpInfo(groupId, inputId, deleteInputProductDTO).Data;
        public ApiResponse<object> DeleteInputProductWithHttpInfo(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO)
            => Execute<object>("DeleteInputProduct", DeleteInputProductRequest(groupId, inputId, deleteInputProductDTO));
        public async Task<Object> DeleteInputProductAsync(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<object>("DeleteInputProduct", DeleteInputProductRequest(groupId, inputId, deleteInputProductDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<Object>> DeleteInputProductWithHttpInfoAsync(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<object>("DeleteInputProduct", DeleteInputProductRequest(groupId, inputId, deleteInputProductDTO), cancellationToken);

        /// <summary>
        /// GET with no body. Its path matches DeleteInputProductRequest and differs only in the
        /// HTTP method.
        /// </summary>
        private IRestRequest GetInputProductByIdRequest(long groupId, long inputId)
            => NewRequest(Method.GET, "/api/groups/{groupId}/inputs/{inputId}")
                .Path("groupId", groupId).Path("inputId", inputId);
        /// <summary>
        /// Unlike the add and update calls, this returns object rather than a DTO type, so the
        /// caller gets whatever ApiClient deserialises.
        /// </summary>
        public object GetInputProductById(long groupId, long inputId)
            => GetInputProductByIdWithHttpInfo(groupId, inputId).Data;
        public ApiResponse<object> GetInputProductByIdWithHttpInfo(long groupId, long inputId)
            => Execute<object>("GetInputProductById", GetInputProductByIdRequest(groupId, inputId));
        public async Task<Object> GetInputProductByIdAsync(long groupId, long inputId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<object>("GetInputProductById", GetInputProductByIdRequest(groupId, inputId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<Object>> GetInputProductByIdWithHttpInfoAsync(long groupId, long inputId, CancellationToken cancellationToken = default)
            => ExecuteAsync<object>("GetInputProductById", GetInputProductByIdRequest(groupId, inputId), cancellationToken);

        /// <summary>
        /// After filling groupId, adds pageable, nameSearch and inputType as query parameters in
        /// that order. nameSearch and inputType are null when the caller omits them, and the Query
        /// helper decides what a null value does.
        /// </summary>
        private IRestRequest QueryInputProductsByGroupIdRequest(long groupId, Pageable pageable, string nameSearch = null, string inputType = null)
            => NewRequest(Method.GET, "/api/groups/{groupId}/inputs")
                .Path("groupId", groupId).Query("pageable", pageable).Query("nameSearch", nameSearch)
                .Query("inputType", inputType);
        /// <summary>
        /// Returns a single page typed PageInputProductDTOType; to fetch further pages, call again
        /// with a different pageable.
        /// </summary>
        public PageInputProductDTOType QueryInputProductsByGroupId(long groupId, Pageable pageable, string nameSearch = null, string inputType = null)
            => QueryInputProductsByGroupIdWithHttpInfo(groupId, pageable, nameSearch, inputType).Data;
        public ApiResponse<PageInputProductDTOType> QueryInputProductsByGroupIdWithHttpInfo(long groupId, Pageable pageable, string nameSearch = null, string inputType = null)
            => Execute<PageInputProductDTOType>("QueryInputProductsByGroupId", QueryInputProductsByGroupIdRequest(groupId, pageable, nameSearch, inputType));
        /// <summary>
        /// The optional filters come before the token, so a caller passing only a token must name
        /// the cancellationToken argument or pass null for both filters.
        /// </summary>
        public async Task<PageInputProductDTOType> QueryInputProductsByGroupIdAsync(long groupId, Pageable pageable, string nameSearch = null, string inputType = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PageInputProductDTOType>("QueryInputProductsByGroupId", QueryInputProductsByGroupIdRequest(groupId, pageable, nameSearch, inputType), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PageInputProductDTOType>> QueryInputProductsByGroupIdWithHttpInfoAsync(long groupId, Pageable pageable, string nameSearch = null, string inputType = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<PageInputProductDTOType>("QueryInputProductsByGroupId", QueryInputProductsByGroupIdRequest(groupId, pageable, nameSearch, inputType), cancellationToken);

        /// <summary>
        /// PUT to the fertiliser segment followed by the input id: with groupId 7 and inputId 42
        /// the target is /api/groups/7/inputs/fertiliser/42. The GET and DELETE builders use
        /// /api/groups/7/inputs/42 instead, without the type segment.
        /// </summary>
        private IRestRequest UpdateFertiliserInputRequest(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO)
            => NewRequest(Method.PUT, "/api/groups/{groupId}/inputs/fertiliser/{inputId}", updateFertiliserInputDTO)
                .Path("groupId", groupId).Path("inputId", inputId);
        public FertiliserInputProductDTO UpdateFertiliserInput(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO)
            => UpdateFertiliserInputWithHttpInfo(groupId, inputId, updateFertiliserInputDTO).Data;
        public ApiResponse<FertiliserInputProductDTO> UpdateFertiliserInputWithHttpInfo(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO)
            => Execute<FertiliserInputProductDTO>("UpdateFertiliserInput", UpdateFertiliserInputRequest(groupId, inputId, updateFertiliserInputDTO));
        /// <summary>
        /// Awaits the same task that UpdateFertiliserInputWithHttpInfoAsync returns, then takes
        /// only Data from the response.
        /// </summary>
        public async Task<FertiliserInputProductDTO> UpdateFertiliserInputAsync(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FertiliserInputProductDTO>("UpdateFertiliserInput", UpdateFertiliserInputRequest(groupId, inputId, updateFertiliserInputDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FertiliserInputProductDTO>> UpdateFertiliserInputWithHttpInfoAsync(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FertiliserInputProductDTO>("UpdateFertiliserInput", UpdateFertiliserInputRequest(groupId, inputId, updateFertiliserInputDTO), cancellationToken);

        /// <summary>
        /// Lime update uses the same PUT and two placeholders as the fertiliser update, with the
        /// lime segment and UpdateLimeInputDTO as body.
        /// </summary>
        private IRestRequest UpdateLimeInputRequest(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO)
            => NewRequest(Method.PUT, "/api/groups/{groupId}/inputs/lime/{inputId}", updateLimeInputDTO)
                .Path("groupId", groupId).Path("inputId", inputId);
        public LimeInputProductDTO UpdateLimeInput(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO)
            => UpdateLimeInputWithHttpInfo(groupId, inputId, updateLimeInputDTO).Data;
        public ApiResponse<LimeInputProductDTO> UpdateLimeInputWithHttpInfo(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO)
            => Execute<LimeInputProductDTO>("UpdateLimeInput", UpdateLimeInputRequest(groupId, inputId, updateLimeInputDTO));
        public async Task<LimeInputProductDTO> UpdateLimeInputAsync(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<LimeInputProductDTO>("UpdateLimeInput", UpdateLimeInputRequest(groupId, inputId, updateLimeInputDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<LimeInputProductDTO>> UpdateLimeInputWithHttpInfoAsync(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<LimeInputProductDTO>("UpdateLimeInput", UpdateLimeInputRequest(groupId, inputId, updateLimeInputDTO), cancellationToken);

        /// <summary>
        /// Organic update follows the same pattern and reads the response as
        /// OrganicInputProductDTO.
        /// </summary>
        private IRestRequest UpdateOrganicInputRequest(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO)
            => NewRequest(Method.PUT, "/api/groups/{groupId}/inputs/organic/{inputId}", updateOrganicInputDTO)
                .Path("groupId", groupId).Path("inputId", inputId);
        public OrganicInputProductDTO UpdateOrganicInput(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO)
            => UpdateOrganicInputWithHttpInfo(groupId, inputId, updateOrganicInputDTO).Data;
        public ApiResponse<OrganicInputProductDTO> UpdateOrganicInputWithHttpInfo(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO)
            => Execute<OrganicInputProductDTO>("UpdateOrganicInput", UpdateOrganicInputRequest(groupId, inputId, updateOrganicInputDTO));
        public async Task<OrganicInputProductDTO> UpdateOrganicInputAsync(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<OrganicInputProductDTO>("UpdateOrganicInput", UpdateOrganicInputRequest(groupId, inputId, updateOrganicInputDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// As with every WithHttpInfoAsync variant here, any errors surface through the returned
        /// task rather than at call time, except those raised while building the request.
        /// </summary>
        public Task<ApiResponse<OrganicInputProductDTO>> UpdateOrganicInputWithHttpInfoAsync(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<OrganicInputProductDTO>("UpdateOrganicInput", UpdateOrganicInputRequest(groupId, inputId, updateOrganicInputDTO), cancellationToken);
    }
}
