/*
 * Reads and replaces the default soil bands of one company group for three nutrients, each at its
 * own URL segment: k, mg or p. Each of the six operations has a private builder that produces a
 * RestSharp request, plus four public variants that send it through Configuration.ApiClient. Two
 * variants return only Data and two return the whole ApiResponse, each pair with a sync and an
 * async form. A nutrient's GET and PUT share one URL and differ only in the verb and in the PUT
 * carrying a list of UpdateSoilBandDTO. That one input type serves all three nutrients, while
 * results come back as nutrient-specific lists of KSoilBandDTO, MgSoilBandDTO or PSoilBandDTO.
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
    public partial class SoilBandControllerApi : ISoilBandControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SoilBandControllerApi"/> class on the default configuration.
        /// </summary>
        public SoilBandControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SoilBandControllerApi"/> class with its own base path.
        /// </summary>
        public SoilBandControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SoilBandControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public SoilBandControllerApi(Configuration configuration)
        {
            // Falling back to Configuration.Default lets the parameterless constructor yield an
            // instance whose requests still reach an ApiClient, since every call goes through
            // Configuration.
            Configuration = configuration ?? Configuration.Default;
            // The factory is taken from the configuration at construction only. Replacing
            // Configuration later keeps this factory until ExceptionFactory is assigned too.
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
            // Reports the base URL held by the RestClient of Configuration.ApiClient, converted to
            // a string.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// The three GET builders leave body null, and the three PUT builders pass their list of
        /// band updates as the body.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Passes the operation label and this instance's ExceptionFactory to ApiClient.Execute.
        /// returnType is never supplied by callers in this class.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Async path with no returnType. The token is forwarded exactly as the public method
        /// received it.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// GET of the k bands for one group of one company, with no body. For companyId 3 and
        /// groupId 8, the placeholders make the target /api/companies/3/groups/8/soil-bands/k.
        /// </summary>
        private IRestRequest GetDefaultKValuesRequest(long companyId, long groupId)
            => NewRequest(Method.GET, "/api/companies/{companyId}/groups/{groupId}/soil-bands/k")
                .Path("companyId", companyId).Path("groupId", groupId);
        /// <summary>
        /// Returns only the deserialized list. Use the WithHttpInfo form when the rest of the
        /// response is needed.
        /// </summary>
        public List<KSoilBandDTO> GetDefaultKValues(long companyId, long groupId)
            => GetDefaultKValuesWithHttpInfo(companyId, groupId).Data;
        public ApiResponse<List<KSoilBandDTO>> GetDefaultKValuesWithHttpInfo(long companyId, long groupId)
            => Execute<List<KSoilBandDTO>>("GetDefaultKValues", GetDefaultKValuesRequest(companyId, groupId));
        /// <summary>
        /// ConfigureAwait(false) keeps the continuation that unwraps Data off the caller's
        /// synchronization context.
        /// </summary>
        public async Task<List<KSoilBandDTO>> GetDefaultKValuesAsync(long companyId, long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<KSoilBandDTO>>("GetDefaultKValues", GetDefaultKValuesRequest(companyId, groupId), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// This method is not async, so a failure while building the request is thrown at this call
        /// instead of being stored in the returned task.
        /// </summary>
        public Task<ApiResponse<List<KSoilBandDTO>>> GetDefaultKValuesWithHttpInfoAsync(long companyId, long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<KSoilBandDTO>>("GetDefaultKValues", GetDefaultKValuesRequest(companyId, groupId), cancellationToken);

        /// <summary>
        /// Same shape as the k builder with mg as the last segment. Only that segment and the
        /// element type of the result list differ.
        /// </summary>
        private IRestRequest GetDefaultMgValuesRequest(long companyId, long groupId)
            => NewRequest(Method.GET, "/api/companies/{companyId}/groups/{groupId}/soil-bands/mg")
                .Path("companyId", companyId).Path("groupId", groupId);
        public List<MgSoilBandDTO> GetDefaultMgValues(long companyId, long groupId)
            => GetDefaultMgValuesWithHttpInfo(companyId, groupId).Data;
        public ApiResponse<List<MgSoilBandDTO>> GetDefaultMgValuesWithHttpInfo(long companyId, long groupId)
            => Execute<List<MgSoilBandDTO>>("GetDefaultMgValues", GetDefaultMgValuesRequest(companyId, groupId));
        /// <summary>
        /// The async form of the mg read awaits the shared ExecuteAsync and returns only the list
        /// from Data.
        /// </summary>
        public async Task<List<MgSoilBandDTO>> GetDefaultMgValuesAsync(long companyId, long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<MgSoilBandDTO>>("GetDefaultMgValues", GetDefaultMgValuesRequest(companyId, groupId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<MgSoilBandDTO>>> GetDefaultMgValuesWithHttpInfoAsync(long companyId, long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<MgSoilBandDTO>>("GetDefaultMgValues", GetDefaultMgValuesRequest(companyId, groupId), cancellationToken);

        /// <summary>
        /// The p counterpart of the two builders above, reading PSoilBandDTO items from the same
        /// group path.
        /// </summary>
        private IRestRequest GetDefaultPValuesRequest(long companyId, long groupId)
            => NewRequest(Method.GET, "/api/companies/{companyId}/groups/{groupId}/soil-bands/p")
                .Path("companyId", companyId).Path("groupId", groupId);
        public List<PSoilBandDTO> GetDefaultPValues(long companyId, long groupId)
            => GetDefaultPValuesWithHttpInfo(companyId, groupId).Data;
        public ApiResponse<List<PSoilBandDTO>> GetDefaultPValuesWithHttpInfo(long companyId, long groupId)
            => Execute<List<PSoilBandDTO>>("GetDefaultPValues", GetDefaultPValuesRequest(companyId, groupId));
        public async Task<List<PSoilBandDTO>> GetDefaultPValuesAsync(long companyId, long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<PSoilBandDTO>>("GetDefaultPValues", GetDefaultPValuesRequest(companyId, groupId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<PSoilBandDTO>>> GetDefaultPValuesWithHttpInfoAsync(long companyId, long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<PSoilBandDTO>>("GetDefaultPValues", GetDefaultPValuesRequest(companyId, groupId), cancellationToken);

        /// <summary>
        /// PUT to the same URL the k GET reads, with the list of UpdateSoilBandDTO as the body. The
        /// response is read back as KSoilBandDTO items.
        /// </summary>
        private IRestRequest UpdateDefaultKValuesRequest(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/groups/{groupId}/soil-bands/k", updateSoilBandDTO)
                .Path("companyId", companyId).Path("groupId", groupId);
        /// <summary>
        /// Returns the KSoilBandDTO list deserialized from the PUT response.
        /// </summary>
        public List<KSoilBandDTO> UpdateDefaultKValues(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => UpdateDefaultKValuesWithHttpInfo(companyId, groupId, updateSoilBandDTO).Data;
        public ApiResponse<List<KSoilBandDTO>> UpdateDefaultKValuesWithHttpInfo(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => Execute<List<KSoilBandDTO>>("UpdateDefaultKValues", UpdateDefaultKValuesRequest(companyId, groupId, updateSoilBandDTO));
        public async Task<List<KSoilBandDTO>> UpdateDefaultKValuesAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<KSoilBandDTO>>("UpdateDefaultKValues", UpdateDefaultKValuesRequest(companyId, groupId, updateSoilBandDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<KSoilBandDTO>>> UpdateDefaultKValuesWithHttpInfoAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<KSoilBandDTO>>("UpdateDefaultKValues", UpdateDefaultKValuesRequest(companyId, groupId, updateSoilBandDTO), cancellationToken);

        /// <summary>
        /// Takes the same UpdateSoilBandDTO list type as the k and p updates, so the nutrient being
        /// changed is chosen only by the mg segment in the path.
        /// </summary>
        private IRestRequest UpdateDefaultMgValuesRequest(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/groups/{groupId}/soil-bands/mg", updateSoilBandDTO)
                .Path("companyId", companyId).Path("groupId", groupId);
        public List<MgSoilBandDTO> UpdateDefaultMgValues(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => UpdateDefaultMgValuesWithHttpInfo(companyId, groupId, updateSoilBandDTO).Data;
        public ApiResponse<List<MgSoilBandDTO>> UpdateDefaultMgValuesWithHttpInfo(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => Execute<List<MgSoilBandDTO>>("UpdateDefaultMgValues", UpdateDefaultMgValuesRequest(companyId, groupId, updateSoilBandDTO));
        /// <summary>
        /// The await happens after the request is built, and Data is unwrapped without resuming on
        /// the caller's context.
        /// </summary>
        public async Task<List<MgSoilBandDTO>> UpdateDefaultMgValuesAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<MgSoilBandDTO>>("UpdateDefaultMgValues", UpdateDefaultMgValuesRequest(companyId, groupId, updateSoilBandDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<MgSoilBandDTO>>> UpdateDefaultMgValuesWithHttpInfoAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<MgSoilBandDTO>>("UpdateDefaultMgValues", UpdateDefaultMgValuesRequest(companyId, groupId, updateSoilBandDTO), cancellationToken);

        /// <summary>
        /// The p update mirrors the k and mg updates. Its response is deserialized as PSoilBandDTO
        /// items.
        /// </summary>
        private IRestRequest UpdateDefaultPValuesRequest(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/groups/{groupId}/soil-bands/p", updateSoilBandDTO)
                .Path("companyId", companyId).Path("groupId", groupId);
        public List<PSoilBandDTO> UpdateDefaultPValues(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => UpdateDefaultPValuesWithHttpInfo(companyId, groupId, updateSoilBandDTO).Data;
        public ApiResponse<List<PSoilBandDTO>> UpdateDefaultPValuesWithHttpInfo(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO)
            => Execute<List<PSoilBandDTO>>("UpdateDefaultPValues", UpdateDefaultPValuesRequest(companyId, groupId, updateSoilBandDTO));
        public async Task<List<PSoilBandDTO>> UpdateDefaultPValuesAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<PSoilBandDTO>>("UpdateDefaultPValues", UpdateDefaultPValuesRequest(companyId, groupId, updateSoilBandDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Hands back the ExecuteAsync task as is. Awaiting it yields the full ApiResponse, whose
        /// Data holds the PSoilBandDTO list.
        /// </summary>
        public Task<ApiResponse<List<PSoilBandDTO>>> UpdateDefaultPValuesWithHttpInfoAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<PSoilBandDTO>>("UpdateDefaultPValues", UpdateDefaultPValuesRequest(companyId, groupId, updateSoilBandDTO), cancellationToken);
    }
}
