/*
 * Sends the soil-analysis-template operations of a remote API. For each one, a private builder
 * turns the arguments into a RestSharp request, and four public variants pass it to
 * Configuration.ApiClient. The plain and Async variants return only the deserialized Data, while
 * the WithHttpInfo variants return the whole ApiResponse. Create, update and delete address a
 * template under both a company and a group, but lookup by id and the paged query use the group
 * alone. Configuration.ApiClient and ExceptionFactory are read again on every call, so reassigning
 * either property affects the next request and not one already sent.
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
    public partial class SoilAnalysisTemplateControllerApi : ISoilAnalysisTemplateControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SoilAnalysisTemplateControllerApi"/> class on the default configuration.
        /// </summary>
        public SoilAnalysisTemplateControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SoilAnalysisTemplateControllerApi"/> class with its own base path.
        /// </summary>
        public SoilAnalysisTemplateControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SoilAnalysisTemplateControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public SoilAnalysisTemplateControllerApi(Configuration configuration)
        {
            // A null argument, which the parameterless constructor passes, is replaced by
            // Configuration.Default. Every later call dereferences Configuration through
            // ApiClient, so it must not be left null.
            Configuration = configuration ?? Configuration.Default;
            // ExceptionFactory is copied once from the configuration chosen above. Assigning
            // another Configuration afterwards leaves this factory unchanged, so set both
            // properties when both should be replaced.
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
            // The URL comes from the RestClient held by Configuration.ApiClient, not from a
            // property of Configuration itself, and ToString renders it as a plain string.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every request builder below starts here. Body is left null by the two GET builders and
        /// carries the DTO for the POST, PUT and DELETE builders.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// The operation name and this instance's current ExceptionFactory go with the request to
        /// ApiClient.Execute. No caller in this class passes returnType, so it stays null.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Unlike Execute, this takes no returnType. The caller's token is handed on unchanged, so
        /// what cancelling does is decided by ApiClient.ExecuteAsync.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// POST to the group's template collection with the new-template DTO as body. Path receives
        /// each id under the name of its brace placeholder, so companyId 5 and groupId 12 target
        /// /api/companies/5/groups/12/soil-analysis-templates.
        /// </summary>
        private IRestRequest AddSoilAnalysisTemplateRequest(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO)
            => NewRequest(Method.POST, "/api/companies/{companyId}/groups/{groupId}/soil-analysis-templates", newSoilAnalysisTemplateDTO)
                .Path("companyId", companyId).Path("groupId", groupId);
        /// <summary>
        /// Goes through the WithHttpInfo variant and keeps only Data, dropping the rest of the
        /// ApiResponse.
        /// </summary>
        public SoilAnalysisTemplateDTO AddSoilAnalysisTemplate(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO)
            => AddSoilAnalysisTemplateWithHttpInfo(companyId, groupId, newSoilAnalysisTemplateDTO).Data;
        /// <summary>
        /// The operation name given here is the same one the two async variants pass, so all four
        /// forms of the create call reach ApiClient under one label.
        /// </summary>
        public ApiResponse<SoilAnalysisTemplateDTO> AddSoilAnalysisTemplateWithHttpInfo(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO)
            => Execute<SoilAnalysisTemplateDTO>("AddSoilAnalysisTemplate", AddSoilAnalysisTemplateRequest(companyId, groupId, newSoilAnalysisTemplateDTO));
        /// <summary>
        /// The request is built before the first await. ConfigureAwait(false) lets the continuation
        /// that reads Data run without returning to the caller's synchronization context.
        /// </summary>
        public async Task<SoilAnalysisTemplateDTO> AddSoilAnalysisTemplateAsync(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<SoilAnalysisTemplateDTO>("AddSoilAnalysisTemplate", AddSoilAnalysisTemplateRequest(companyId, groupId, newSoilAnalysisTemplateDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// This method is not marked async, so the builder runs on the caller's stack. An exception
        /// it throws surfaces from this call directly, whereas the Async variant above places such
        /// an exception in its returned task.
        /// </summary>
        public Task<ApiResponse<SoilAnalysisTemplateDTO>> AddSoilAnalysisTemplateWithHttpInfoAsync(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<SoilAnalysisTemplateDTO>("AddSoilAnalysisTemplate", AddSoilAnalysisTemplateRequest(companyId, groupId, newSoilAnalysisTemplateDTO), cancellationToken);

        /// <summary>
        /// DELETE that still carries a body, the DeleteSoilAnalysisTemplateDTO. It needs three path
        /// values: the company, the group, and the template id appended after the collection path.
        /// </summary>
        private IRestRequest DeleteSoilAnalysisTemplateRequest(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO)
            => NewRequest(Method.DELETE, "/api/companies/{companyId}/groups/{groupId}/soil-analysis-templates/{id}", deleteSoilAnalysisTemplateDTO)
                .Path("companyId", companyId).Path("groupId", groupId).Path("id", id);
        /// <summary>
        /// Returns the long deserialized from the response Data rather than a template DTO.
        /// </summary>
        public long DeleteSoilAnalysisTemplate(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO)
            => DeleteSoilAnalysisTemplateWithHttpInfo(companyId, groupId, id, deleteSoilAnalysisTemplateDTO).Data;
        public ApiResponse<long> DeleteSoilAnalysisTemplateWithHttpInfo(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO)
            => Execute<long>("DeleteSoilAnalysisTemplate", DeleteSoilAnalysisTemplateRequest(companyId, groupId, id, deleteSoilAnalysisTemplateDTO));
        public async Task<long> DeleteSoilAnalysisTemplateAsync(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteSoilAnalysisTemplate", DeleteSoilAnalysisTemplateRequest(companyId, groupId, id, deleteSoilAnalysisTemplateDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteSoilAnalysisTemplateWithHttpInfoAsync(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteSoilAnalysisTemplate", DeleteSoilAnalysisTemplateRequest(companyId, groupId, id, deleteSoilAnalysisTemplateDTO), cancellationToken);

        /// <summary>
        /// GET with no body, addressed by group and id only. This URL has no company segment,
        /// unlike the create, update and delete URLs.
        /// </summary>
        private IRestRequest GetSoilAnalysisTemplateByIdRequest(long groupId, long id)
            => NewRequest(Method.GET, "/api/groups/{groupId}/soil-analysis-templates/{id}")
                .Path("groupId", groupId).Path("id", id);
        public SoilAnalysisTemplateDTO GetSoilAnalysisTemplateById(long groupId, long id)
            => GetSoilAnalysisTemplateByIdWithHttpInfo(groupId, id).Data;
        public ApiResponse<SoilAnalysisTemplateDTO> GetSoilAnalysisTemplateByIdWithHttpInfo(long groupId, long id)
            => Execute<SoilAnalysisTemplateDTO>("GetSoilAnalysisTemplateById", GetSoilAnalysisTemplateByIdRequest(groupId, id));
        public async Task<SoilAnalysisTemplateDTO> GetSoilAnalysisTemplateByIdAsync(long groupId, long id, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<SoilAnalysisTemplateDTO>("GetSoilAnalysisTemplateById", GetSoilAnalysisTemplateByIdRequest(groupId, id), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<SoilAnalysisTemplateDTO>> GetSoilAnalysisTemplateByIdWithHttpInfoAsync(long groupId, long id, CancellationToken cancellationToken = default)
            => ExecuteAsync<SoilAnalysisTemplateDTO>("GetSoilAnalysisTemplateById", GetSoilAnalysisTemplateByIdRequest(groupId, id), cancellationToken);

        /// <summary>
        /// Paged listing for one group. pageable, nameSearch and filterModules are handed to Query
        /// under exactly those names. nameSearch and filterModules default to null, and the
        /// nullable bool lets filterModules be left unset instead of being forced to false.
        /// </summary>
        private IRestRequest QuerySoilAnalysisTemplatesRequest(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null)
            => NewRequest(Method.GET, "/api/groups/{groupId}/soil-analysis-templates")
                .Path("groupId", groupId).Query("pageable", pageable).Query("nameSearch", nameSearch)
                .Query("filterModules", filterModules);
        /// <summary>
        /// Pageable has no default, so every query form requires one, while the name search and the
        /// module filter may be omitted.
        /// </summary>
        public PageSoilAnalysisTemplateDTO QuerySoilAnalysisTemplates(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null)
            => QuerySoilAnalysisTemplatesWithHttpInfo(groupId, pageable, nameSearch, filterModules).Data;
        public ApiResponse<PageSoilAnalysisTemplateDTO> QuerySoilAnalysisTemplatesWithHttpInfo(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null)
            => Execute<PageSoilAnalysisTemplateDTO>("QuerySoilAnalysisTemplates", QuerySoilAnalysisTemplatesRequest(groupId, pageable, nameSearch, filterModules));
        /// <summary>
        /// The cancellation token comes after the optional filters. To pass a token while skipping
        /// the filters, the caller must use a named argument or supply the filters positionally.
        /// </summary>
        public async Task<PageSoilAnalysisTemplateDTO> QuerySoilAnalysisTemplatesAsync(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PageSoilAnalysisTemplateDTO>("QuerySoilAnalysisTemplates", QuerySoilAnalysisTemplatesRequest(groupId, pageable, nameSearch, filterModules), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PageSoilAnalysisTemplateDTO>> QuerySoilAnalysisTemplatesWithHttpInfoAsync(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<PageSoilAnalysisTemplateDTO>("QuerySoilAnalysisTemplates", QuerySoilAnalysisTemplatesRequest(groupId, pageable, nameSearch, filterModules), cancellationToken);

        /// <summary>
        /// PUT with the update DTO as body to the same URL shape as delete, so companyId, groupId
        /// and id must all be given. The response is deserialized as a SoilAnalysisTemplateDTO.
        /// </summary>
        private IRestRequest UpdateSoilAnalysisTemplateRequest(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/groups/{groupId}/soil-analysis-templates/{id}", updateSoilAnalysisTemplateDTO)
                .Path("companyId", companyId).Path("groupId", groupId).Path("id", id);
        public SoilAnalysisTemplateDTO UpdateSoilAnalysisTemplate(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO)
            => UpdateSoilAnalysisTemplateWithHttpInfo(companyId, groupId, id, updateSoilAnalysisTemplateDTO).Data;
        public ApiResponse<SoilAnalysisTemplateDTO> UpdateSoilAnalysisTemplateWithHttpInfo(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO)
            => Execute<SoilAnalysisTemplateDTO>("UpdateSoilAnalysisTemplate", UpdateSoilAnalysisTemplateRequest(companyId, groupId, id, updateSoilAnalysisTemplateDTO));
        /// <summary>
        /// Unwraps Data after awaiting without capturing the synchronization context, like the
        /// other Async variants in this class.
        /// </summary>
        public async Task<SoilAnalysisTemplateDTO> UpdateSoilAnalysisTemplateAsync(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<SoilAnalysisTemplateDTO>("UpdateSoilAnalysisTemplate", UpdateSoilAnalysisTemplateRequest(companyId, groupId, id, updateSoilAnalysisTemplateDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<SoilAnalysisTemplateDTO>> UpdateSoilAnalysisTemplateWithHttpInfoAsync(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<SoilAnalysisTemplateDTO>("UpdateSoilAnalysisTemplate", UpdateSoilAnalysisTemplateRequest(companyId, groupId, id, updateSoilAnalysisTemplateDTO), cancellationToken);
    }
}
