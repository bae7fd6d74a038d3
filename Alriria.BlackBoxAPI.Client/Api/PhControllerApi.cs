/*
 * Wraps the pH band endpoints of one company group in typed calls. A private builder turns the two
 * ids into an HTTP request, and the Execute or ExecuteAsync helpers send it through
 * Configuration.ApiClient together with this instance's ExceptionFactory. Each endpoint comes in
 * four forms: sync or async, each returning either the deserialized body alone or the whole
 * ApiResponse. All four forms rebuild the request on every call. Configuration and
 * ExceptionFactory are read at call time, so reassigning either property affects only later calls.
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
    public partial class PhControllerApi : IPhControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="PhControllerApi"/> class on the default configuration.
        /// </summary>
        public PhControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="PhControllerApi"/> class with its own base path.
        /// </summary>
        public PhControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="PhControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public PhControllerApi(Configuration configuration)
        {
            // A null argument falls back to Configuration.Default, which is where the
            // parameterless constructor ends up, since it passes null.
            Configuration = configuration ?? Configuration.Default;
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
            // Reads the URL from the RestClient inside Configuration.ApiClient, not from a string
            // stored on this class.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every request builder in this class goes through here. The body is null for the GET
        /// builder and carries the update list for the PUT builder.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            // Passes the current ExceptionFactory on each call. No endpoint here supplies
            // returnType, so it stays null.
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            // Same route as Execute, but asynchronous. The token is passed straight to
            // ApiClient.ExecuteAsync.
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// The keys given to Path match the placeholder names in the template, so a rename has to
        /// change both together.
        /// </summary>
        private IRestRequest GetDefaultPhValuesRequest(long companyId, long groupId)
            => NewRequest(Method.GET, "/api/companies/{companyId}/groups/{groupId}/ph-bands")
                .Path("companyId", companyId).Path("groupId", groupId);
        /// <summary>
        /// Returns only Data and drops the rest of the ApiResponse. Use the WithHttpInfo form when
        /// the envelope is needed.
        /// </summary>
        public List<PhBandDTO> GetDefaultPhValues(long companyId, long groupId)
            => GetDefaultPhValuesWithHttpInfo(companyId, groupId).Data;
        /// <summary>
        /// "GetDefaultPhValues" labels the operation for ApiClient.Execute. The async forms pass
        /// the same label.
        /// </summary>
        public ApiResponse<List<PhBandDTO>> GetDefaultPhValuesWithHttpInfo(long companyId, long groupId)
            => Execute<List<PhBandDTO>>("GetDefaultPhValues", GetDefaultPhValuesRequest(companyId, groupId));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation that unwraps Data run without returning to
        /// the caller's synchronization context.
        /// </summary>
        public async Task<List<PhBandDTO>> GetDefaultPhValuesAsync(long companyId, long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<PhBandDTO>>("GetDefaultPhValues", GetDefaultPhValuesRequest(companyId, groupId), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Hands back the ApiClient task unchanged, so no async state machine is created for this
        /// form.
        /// </summary>
        public Task<ApiResponse<List<PhBandDTO>>> GetDefaultPhValuesWithHttpInfoAsync(long companyId, long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<PhBandDTO>>("GetDefaultPhValues", GetDefaultPhValuesRequest(companyId, groupId), cancellationToken);

        /// <summary>
        /// Uses the same path as the GET builder. Only the method and the list body differ, and the
        /// reply is read as a list of PhBandDTO.
        /// </summary>
        private IRestRequest UpdateDefaultPhValuesRequest(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/groups/{groupId}/ph-bands", updatePhBandDTO)
                .Path("companyId", companyId).Path("groupId", groupId);
        /// <summary>
        /// Sends a list of UpdatePhBandDTO but receives PhBandDTO items back, the same element type
        /// the GET returns.
        /// </summary>
        public List<PhBandDTO> UpdateDefaultPhValues(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO)
            => UpdateDefaultPhValuesWithHttpInfo(companyId, groupId, updatePhBandDTO).Data;
        public ApiResponse<List<PhBandDTO>> UpdateDefaultPhValuesWithHttpInfo(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO)
            => Execute<List<PhBandDTO>>("UpdateDefaultPhValues", UpdateDefaultPhValuesRequest(companyId, groupId, updatePhBandDTO));
        public async Task<List<PhBandDTO>> UpdateDefaultPhValuesAsync(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<PhBandDTO>>("UpdateDefaultPhValues", UpdateDefaultPhValuesRequest(companyId, groupId, updatePhBandDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<PhBandDTO>>> UpdateDefaultPhValuesWithHttpInfoAsync(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<PhBandDTO>>("UpdateDefaultPhValues", UpdateDefaultPhValuesRequest(companyId, groupId, updatePhBandDTO), cancellationToken);
    }
}
