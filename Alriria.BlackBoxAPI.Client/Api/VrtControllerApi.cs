/*
 * Wraps five REST operations on the vr-templates resource of a company group: create (POST),
 * delete (DELETE), fetch by id (GET), paged search (GET) and update (PUT). For each operation, one
 * private builder creates the request with its path segments, query parameters and JSON body. Four
 * public variants then send it: synchronous or asynchronous, each returning either just the data
 * or the full ApiResponse. Every request is built and sent by the ApiClient of the current
 * Configuration, so changing Configuration redirects all later calls.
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
    public partial class VrtControllerApi : IVrtControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="VrtControllerApi"/> class on the default configuration.
        /// </summary>
        public VrtControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="VrtControllerApi"/> class with its own base path.
        /// </summary>
        public VrtControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="VrtControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public VrtControllerApi(Configuration configuration)
        {
            // A null configuration falls back to the shared Configuration.Default, so every
            // instance created with the parameterless constructor uses the same ApiClient and its
            // cookies.
            Configuration = configuration ?? Configuration.Default;
            // Set once at construction. Assigning the ExceptionFactory property later changes
            // error handling for this instance only.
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
            // Reads the URL from the RestClient rather than from Configuration.BasePath. ApiClient
            // builds the RestClient from BasePath, so the two only differ if RestClient is
            // replaced.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            // ApiClient.NewRequest adds the configuration's default headers and "Accept:
            // application/json". It serialises the body as JSON only when the body is not null.
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            // Passes the instance's ExceptionFactory. ApiClient.Finish throws any exception the
            // factory returns for the response, and it does so before any data is deserialised.
            // When returnType is given, it replaces T as the type the JSON is read into.
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            // No returnType is forwarded here, so T alone decides how the response JSON is read.
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Path replaces each {name} segment with ApiClient.ParameterToString of the value, in
        /// invariant culture. For example, companyId 3 and groupId 7 give
        /// /api/companies/3/groups/7/vr-templates. The values are boxed longs, so the
        /// missing-parameter check in Path never fires here.
        /// </summary>
        private IRestRequest AddVRTemplateRequest(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO)
            => NewRequest(Method.POST, "/api/companies/{companyId}/groups/{groupId}/vr-templates", newVRTemplateDTO)
                .Path("companyId", companyId).Path("groupId", groupId);
        /// <summary>
        /// Returns only the deserialised body; the status code and headers are dropped. Error
        /// responses surface as exceptions from the exception factory, not as a null result.
        /// </summary>
        public VRTemplateDTO AddVRTemplate(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO)
            => AddVRTemplateWithHttpInfo(companyId, groupId, newVRTemplateDTO).Data;
        /// <summary>
        /// Keeps the status code and the response headers, which are stored in a case-insensitive
        /// dictionary.
        /// </summary>
        public ApiResponse<VRTemplateDTO> AddVRTemplateWithHttpInfo(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO)
            => Execute<VRTemplateDTO>("AddVRTemplate", AddVRTemplateRequest(companyId, groupId, newVRTemplateDTO));
        /// <summary>
        /// ConfigureAwait(false) means the continuation that reads Data does not have to return to
        /// the caller's synchronization context.
        /// </summary>
        public async Task<VRTemplateDTO> AddVRTemplateAsync(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<VRTemplateDTO>("AddVRTemplate", AddVRTemplateRequest(companyId, groupId, newVRTemplateDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns ExecuteAsync's task directly, without awaiting it, so exceptions surface when
        /// the caller awaits.
        /// </summary>
        public Task<ApiResponse<VRTemplateDTO>> AddVRTemplateWithHttpInfoAsync(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<VRTemplateDTO>("AddVRTemplate", AddVRTemplateRequest(companyId, groupId, newVRTemplateDTO), cancellationToken);

        /// <summary>
        /// Unlike many DELETE calls, this one carries a JSON body. If deleteVRTemplateDTO is null,
        /// NewRequest sends no body at all.
        /// </summary>
        private IRestRequest DeleteVRTemplateRequest(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO)
            => NewRequest(Method.DELETE, "/api/companies/{companyId}/groups/{groupId}/vr-templates/{id}", deleteVRTemplateDTO)
                .Path("companyId", companyId).Path("groupId", groupId).Path("id", id);
        /// <summary>
        /// The response is read as a long. An empty or whitespace body yields 0, because
        /// Deserialize creates the default value for value types.
        /// </summary>
        public long DeleteVRTemplate(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO)
            => DeleteVRTemplateWithHttpInfo(companyId, groupId, id, deleteVRTemplateDTO).Data;
        /// <summary>
        /// The long result is taken from the response JSON through Deserialize with typeof(long).
        /// </summary>
        public ApiResponse<long> DeleteVRTemplateWithHttpInfo(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO)
            => Execute<long>("DeleteVRTemplate", DeleteVRTemplateRequest(companyId, groupId, id, deleteVRTemplateDTO));
        public async Task<long> DeleteVRTemplateAsync(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteVRTemplate", DeleteVRTemplateRequest(companyId, groupId, id, deleteVRTemplateDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteVRTemplateWithHttpInfoAsync(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteVRTemplate", DeleteVRTemplateRequest(companyId, groupId, id, deleteVRTemplateDTO), cancellationToken);

        /// <summary>
        /// A GET request carries no body; only the three path segments identify the template.
        /// </summary>
        private IRestRequest GetVRTemplateByIdRequest(long companyId, long groupId, long id)
            => NewRequest(Method.GET, "/api/companies/{companyId}/groups/{groupId}/vr-templates/{id}")
                .Path("companyId", companyId).Path("groupId", groupId).Path("id", id);
        /// <summary>
        /// An empty response body comes back as null, because VRTemplateDTO is not a value type.
        /// </summary>
        public VRTemplateDTO GetVRTemplateById(long companyId, long groupId, long id)
            => GetVRTemplateByIdWithHttpInfo(companyId, groupId, id).Data;
        public ApiResponse<VRTemplateDTO> GetVRTemplateByIdWithHttpInfo(long companyId, long groupId, long id)
            => Execute<VRTemplateDTO>("GetVRTemplateById", GetVRTemplateByIdRequest(companyId, groupId, id));
        public async Task<VRTemplateDTO> GetVRTemplateByIdAsync(long companyId, long groupId, long id, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<VRTemplateDTO>("GetVRTemplateById", GetVRTemplateByIdRequest(companyId, groupId, id), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<VRTemplateDTO>> GetVRTemplateByIdWithHttpInfoAsync(long companyId, long groupId, long id, CancellationToken cancellationToken = default)
            => ExecuteAsync<VRTemplateDTO>("GetVRTemplateById", GetVRTemplateByIdRequest(companyId, groupId, id), cancellationToken);

        /// <summary>
        /// Query omits a null value, so leaving nameSearch null sends no nameSearch parameter.
        /// Pageable is not sent as one value: each of its JSON properties becomes its own query
        /// parameter, and array properties repeat the parameter once per item.
        /// </summary>
        private IRestRequest QueryVRTemplatesByGroupIdRequest(long companyId, long groupId, Pageable pageable, string nameSearch = null)
            => NewRequest(Method.GET, "/api/companies/{companyId}/groups/{groupId}/vr-templates")
                .Path("companyId", companyId).Path("groupId", groupId).Query("pageable", pageable)
                .Query("nameSearch", nameSearch);
        /// <summary>
        /// The page object is whatever PageVRTemplateDTO deserialises from the response JSON;
        /// paging comes entirely from the pageable fields the server receives.
        /// </summary>
        public PageVRTemplateDTO QueryVRTemplatesByGroupId(long companyId, long groupId, Pageable pageable, string nameSearch = null)
            => QueryVRTemplatesByGroupIdWithHttpInfo(companyId, groupId, pageable, nameSearch).Data;
        public ApiResponse<PageVRTemplateDTO> QueryVRTemplatesByGroupIdWithHttpInfo(long companyId, long groupId, Pageable pageable, string nameSearch = null)
            => Execute<PageVRTemplateDTO>("QueryVRTemplatesByGroupId", QueryVRTemplatesByGroupIdRequest(companyId, groupId, pageable, nameSearch));
        /// <summary>
        /// nameSearch comes before cancellationToken, so a caller passing only a token must name
        /// it.
        /// </summary>
        public async Task<PageVRTemplateDTO> QueryVRTemplatesByGroupIdAsync(long companyId, long groupId, Pageable pageable, string nameSearch = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PageVRTemplateDTO>("QueryVRTemplatesByGroupId", QueryVRTemplatesByGroupIdRequest(companyId, groupId, pageable, nameSearch), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PageVRTemplateDTO>> QueryVRTemplatesByGroupIdWithHttpInfoAsync(long companyId, long groupId, Pageable pageable, string nameSearch = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<PageVRTemplateDTO>("QueryVRTemplatesByGroupId", QueryVRTemplatesByGroupIdRequest(companyId, groupId, pageable, nameSearch), cancellationToken);

        /// <summary>
        /// PUT to the same {id} path that fetch and delete use, with updateVRTemplateDTO serialised
        /// as the JSON body.
        /// </summary>
        private IRestRequest UpdateVRTemplateRequest(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/groups/{groupId}/vr-templates/{id}", updateVRTemplateDTO)
                .Path("companyId", companyId).Path("groupId", groupId).Path("id", id);
        /// <summary>
        /// Returns the template as deserialised from the response body of the PUT.
        /// </summary>
        public VRTemplateDTO UpdateVRTemplate(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO)
            => UpdateVRTemplateWithHttpInfo(companyId, groupId, id, updateVRTemplateDTO).Data;
        public ApiResponse<VRTemplateDTO> UpdateVRTemplateWithHttpInfo(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO)
            => Execute<VRTemplateDTO>("UpdateVRTemplate", UpdateVRTemplateRequest(companyId, groupId, id, updateVRTemplateDTO));
        /// <summary>
        /// Sends the same request as UpdateVRTemplate, but asynchronously, and returns only Data.
        /// </summary>
        public async Task<VRTemplateDTO> UpdateVRTemplateAsync(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<VRTemplateDTO>("UpdateVRTemplate", UpdateVRTemplateRequest(companyId, groupId, id, updateVRTemplateDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Like the other WithHttpInfoAsync variants, it passes the task through unchanged, so
        /// cancellation reaches RestClient.ExecuteAsync.
        /// </summary>
        public Task<ApiResponse<VRTemplateDTO>> UpdateVRTemplateWithHttpInfoAsync(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<VRTemplateDTO>("UpdateVRTemplate", UpdateVRTemplateRequest(companyId, groupId, id, updateVRTemplateDTO), cancellationToken);
    }
}
