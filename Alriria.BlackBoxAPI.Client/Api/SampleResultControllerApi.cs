/*
 * Wraps the service's sample-result endpoints as typed calls. For each operation, a private
 * builder makes a fresh request from a path template, an HTTP method and an optional body, and
 * four public variants send it. The sync pair goes through Execute and the async pair through
 * ExecuteAsync. Within each pair, the plain form returns only the deserialised Data, while the
 * WithHttpInfo form returns the whole ApiResponse. Both helpers hand the request to the ApiClient
 * held by Configuration at call time, together with this instance's ExceptionFactory and an
 * operation name, so reassigning either property affects every later call.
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
    public partial class SampleResultControllerApi : ISampleResultControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SampleResultControllerApi"/> class on the default configuration.
        /// </summary>
        public SampleResultControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SampleResultControllerApi"/> class with its own base path.
        /// </summary>
        public SampleResultControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SampleResultControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public SampleResultControllerApi(Configuration configuration)
        {
            // A null argument, including the one the parameterless constructor passes, falls back
            // to the shared Configuration.Default instance, so all clients built that way share
            // its settings and its ApiClient.
            Configuration = configuration ?? Configuration.Default;
            // ExceptionFactory is set only here; assigning a different Configuration afterwards
            // leaves it as it was, so a caller that swaps configurations keeps this factory unless
            // it also sets ExceptionFactory.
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
            // The base path is read from the RestClient of the configuration's ApiClient, not from
            // Configuration.BasePath, so it reports the address that client resolves request paths
            // against.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Each builder below passes a path template whose brace placeholders are filled afterwards
        /// by Path calls; the body stays null for GET operations and is the DTO argument otherwise,
        /// DELETE included.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Synchronous send used by every WithHttpInfo method and, through them, by the plain sync
        /// methods; methodName travels with ExceptionFactory to ApiClient.Execute, and each
        /// operation passes the same name from all four of its variants.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Async counterpart of Execute; the cancellation token is forwarded to
        /// ApiClient.ExecuteAsync, and unlike Execute it offers no return-type override.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// POST to the team's sample-results collection with the new result as body. Builders run
        /// once per invocation, so no request object is shared between sends or between the sync
        /// and async paths.
        /// </summary>
        private IRestRequest AddSampleResultRequest(long teamId, NewSampleResultDTO newSampleResultDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/sample-results", newSampleResultDTO)
                .Path("teamId", teamId);
        /// <summary>
        /// AddSampleResult only unwraps Data from AddSampleResultWithHttpInfo, so both use one
        /// builder and one operation name; the same four-method pattern repeats for every operation
        /// below.
        /// </summary>
        public SampleResultDTO AddSampleResult(long teamId, NewSampleResultDTO newSampleResultDTO)
            => AddSampleResultWithHttpInfo(teamId, newSampleResultDTO).Data;
        /// <summary>
        /// Callers that need the status code or headers as well as the created result use this form
        /// instead of AddSampleResult.
        /// </summary>
        public ApiResponse<SampleResultDTO> AddSampleResultWithHttpInfo(long teamId, NewSampleResultDTO newSampleResultDTO)
            => Execute<SampleResultDTO>("AddSampleResult", AddSampleResultRequest(teamId, newSampleResultDTO));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation that reads Data run without returning to the
        /// caller's synchronization context; the WithHttpInfoAsync form beside it skips the await
        /// and returns the task from ExecuteAsync directly.
        /// </summary>
        public async Task<SampleResultDTO> AddSampleResultAsync(long teamId, NewSampleResultDTO newSampleResultDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<SampleResultDTO>("AddSampleResult", AddSampleResultRequest(teamId, newSampleResultDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<SampleResultDTO>> AddSampleResultWithHttpInfoAsync(long teamId, NewSampleResultDTO newSampleResultDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<SampleResultDTO>("AddSampleResult", AddSampleResultRequest(teamId, newSampleResultDTO), cancellationToken);

        /// <summary>
        /// Same body and response type as AddSampleResult, but the route is nested under a field,
        /// so fieldId is a second placeholder that must be filled alongside teamId.
        /// </summary>
        private IRestRequest AddSampleResultForFieldRequest(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/fields/{fieldId}/sample-results", newSampleResultDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId);
        public SampleResultDTO AddSampleResultForField(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO)
            => AddSampleResultForFieldWithHttpInfo(teamId, fieldId, newSampleResultDTO).Data;
        public ApiResponse<SampleResultDTO> AddSampleResultForFieldWithHttpInfo(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO)
            => Execute<SampleResultDTO>("AddSampleResultForField", AddSampleResultForFieldRequest(teamId, fieldId, newSampleResultDTO));
        public async Task<SampleResultDTO> AddSampleResultForFieldAsync(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<SampleResultDTO>("AddSampleResultForField", AddSampleResultForFieldRequest(teamId, fieldId, newSampleResultDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<SampleResultDTO>> AddSampleResultForFieldWithHttpInfoAsync(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<SampleResultDTO>("AddSampleResultForField", AddSampleResultForFieldRequest(teamId, fieldId, newSampleResultDTO), cancellationToken);

        /// <summary>
        /// DELETE that carries a DeleteSampleResultDTO body; the response is deserialised as a long
        /// rather than as a DTO.
        /// </summary>
        private IRestRequest DeleteSampleResultRequest(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/sample-results/{id}", deleteSampleResultDTO)
                .Path("teamId", teamId).Path("id", id);
        public long DeleteSampleResult(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO)
            => DeleteSampleResultWithHttpInfo(teamId, id, deleteSampleResultDTO).Data;
        public ApiResponse<long> DeleteSampleResultWithHttpInfo(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO)
            => Execute<long>("DeleteSampleResult", DeleteSampleResultRequest(teamId, id, deleteSampleResultDTO));
        public async Task<long> DeleteSampleResultAsync(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteSampleResult", DeleteSampleResultRequest(teamId, id, deleteSampleResultDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteSampleResultWithHttpInfoAsync(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteSampleResult", DeleteSampleResultRequest(teamId, id, deleteSampleResultDTO), cancellationToken);

        /// <summary>
        /// Parameters come in the order teamId, id, fieldId, whereas
        /// UpdateSampleResultWithDataShare takes teamId, fieldId, id; since all are long, a swapped
        /// call still compiles and sends the ids to the wrong placeholders. Path is called by
        /// placeholder name, so its call order here does not follow the template's order.
        /// </summary>
        private IRestRequest DeleteSampleResultWithDataShareRequest(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/fields/{fieldId}/sample-results/{id}", deleteSampleResultDTO)
                .Path("teamId", teamId).Path("id", id).Path("fieldId", fieldId);
        public long DeleteSampleResultWithDataShare(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO)
            => DeleteSampleResultWithDataShareWithHttpInfo(teamId, id, fieldId, deleteSampleResultDTO).Data;
        public ApiResponse<long> DeleteSampleResultWithDataShareWithHttpInfo(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO)
            => Execute<long>("DeleteSampleResultWithDataShare", DeleteSampleResultWithDataShareRequest(teamId, id, fieldId, deleteSampleResultDTO));
        public async Task<long> DeleteSampleResultWithDataShareAsync(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteSampleResultWithDataShare", DeleteSampleResultWithDataShareRequest(teamId, id, fieldId, deleteSampleResultDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteSampleResultWithDataShareWithHttpInfoAsync(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteSampleResultWithDataShare", DeleteSampleResultWithDataShareRequest(teamId, id, fieldId, deleteSampleResultDTO), cancellationToken);

        /// <summary>
        /// The only operation with a query string: the testItemId list is handed to Query even when
        /// it is the default null, and how a null or multi-item list appears in the URL is decided
        /// by Query.
        /// </summary>
        private IRestRequest GetSampleResultsByFarmIdAndTestItemsRequest(long teamId, long farmId, List<long> testItemId = null)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}/sample-results")
                .Path("teamId", teamId).Path("farmId", farmId).Query("testItemId", testItemId);
        /// <summary>
        /// Returns a list of results; the farmId and optional testItemId filters belong to this
        /// operation's request only.
        /// </summary>
        public List<SampleResultDTO> GetSampleResultsByFarmIdAndTestItems(long teamId, long farmId, List<long> testItemId = null)
            => GetSampleResultsByFarmIdAndTestItemsWithHttpInfo(teamId, farmId, testItemId).Data;
        public ApiResponse<List<SampleResultDTO>> GetSampleResultsByFarmIdAndTestItemsWithHttpInfo(long teamId, long farmId, List<long> testItemId = null)
            => Execute<List<SampleResultDTO>>("GetSampleResultsByFarmIdAndTestItems", GetSampleResultsByFarmIdAndTestItemsRequest(teamId, farmId, testItemId));
        public async Task<List<SampleResultDTO>> GetSampleResultsByFarmIdAndTestItemsAsync(long teamId, long farmId, List<long> testItemId = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<SampleResultDTO>>("GetSampleResultsByFarmIdAndTestItems", GetSampleResultsByFarmIdAndTestItemsRequest(teamId, farmId, testItemId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<SampleResultDTO>>> GetSampleResultsByFarmIdAndTestItemsWithHttpInfoAsync(long teamId, long farmId, List<long> testItemId = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<SampleResultDTO>>("GetSampleResultsByFarmIdAndTestItems", GetSampleResultsByFarmIdAndTestItemsRequest(teamId, farmId, testItemId), cancellationToken);

        /// <summary>
        /// GET with no body, so NewRequest receives its default null body; the field, job and farm
        /// reads differ only in their template and second placeholder.
        /// </summary>
        private IRestRequest GetSampleResultsByFieldIdRequest(long teamId, long fieldId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/fields/{fieldId}/sample-results")
                .Path("teamId", teamId).Path("fieldId", fieldId);
        public List<SampleResultDTO> GetSampleResultsByFieldId(long teamId, long fieldId)
            => GetSampleResultsByFieldIdWithHttpInfo(teamId, fieldId).Data;
        public ApiResponse<List<SampleResultDTO>> GetSampleResultsByFieldIdWithHttpInfo(long teamId, long fieldId)
            => Execute<List<SampleResultDTO>>("GetSampleResultsByFieldId", GetSampleResultsByFieldIdRequest(teamId, fieldId));
        public async Task<List<SampleResultDTO>> GetSampleResultsByFieldIdAsync(long teamId, long fieldId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<SampleResultDTO>>("GetSampleResultsByFieldId", GetSampleResultsByFieldIdRequest(teamId, fieldId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<SampleResultDTO>>> GetSampleResultsByFieldIdWithHttpInfoAsync(long teamId, long fieldId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<SampleResultDTO>>("GetSampleResultsByFieldId", GetSampleResultsByFieldIdRequest(teamId, fieldId), cancellationToken);

        /// <summary>
        /// Job-scoped read built the same way as GetSampleResultsByFieldIdRequest, with jobId as
        /// the second placeholder.
        /// </summary>
        private IRestRequest GetSampleResultsByJobIdRequest(long teamId, long jobId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/jobs/{jobId}/sample-results")
                .Path("teamId", teamId).Path("jobId", jobId);
        public List<SampleResultDTO> GetSampleResultsByJobId(long teamId, long jobId)
            => GetSampleResultsByJobIdWithHttpInfo(teamId, jobId).Data;
        public ApiResponse<List<SampleResultDTO>> GetSampleResultsByJobIdWithHttpInfo(long teamId, long jobId)
            => Execute<List<SampleResultDTO>>("GetSampleResultsByJobId", GetSampleResultsByJobIdRequest(teamId, jobId));
        public async Task<List<SampleResultDTO>> GetSampleResultsByJobIdAsync(long teamId, long jobId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<SampleResultDTO>>("GetSampleResultsByJobId", GetSampleResultsByJobIdRequest(teamId, jobId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<SampleResultDTO>>> GetSampleResultsByJobIdWithHttpInfoAsync(long teamId, long jobId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<SampleResultDTO>>("GetSampleResultsByJobId", GetSampleResultsByJobIdRequest(teamId, jobId), cancellationToken);

        /// <summary>
        /// PUT to one result, addressed by teamId and id, with the update DTO as body; the response
        /// is deserialised into a SampleResultDTO.
        /// </summary>
        private IRestRequest UpdateSampleResultRequest(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/sample-results/{id}", updateSampleResultDTO)
                .Path("teamId", teamId).Path("id", id);
        public SampleResultDTO UpdateSampleResult(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO)
            => UpdateSampleResultWithHttpInfo(teamId, id, updateSampleResultDTO).Data;
        public ApiResponse<SampleResultDTO> UpdateSampleResultWithHttpInfo(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO)
            => Execute<SampleResultDTO>("UpdateSampleResult", UpdateSampleResultRequest(teamId, id, updateSampleResultDTO));
        public async Task<SampleResultDTO> UpdateSampleResultAsync(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<SampleResultDTO>("UpdateSampleResult", UpdateSampleResultRequest(teamId, id, updateSampleResultDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<SampleResultDTO>> UpdateSampleResultWithHttpInfoAsync(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<SampleResultDTO>("UpdateSampleResult", UpdateSampleResultRequest(teamId, id, updateSampleResultDTO), cancellationToken);

        /// <summary>
        /// Field-scoped variant of UpdateSampleResult with the same DTO and response type; here
        /// fieldId precedes id in the parameters, matching the template order but not
        /// DeleteSampleResultWithDataShare.
        /// </summary>
        private IRestRequest UpdateSampleResultWithDataShareRequest(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/sample-results/{id}", updateSampleResultDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId).Path("id", id);
        public SampleResultDTO UpdateSampleResultWithDataShare(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO)
            => UpdateSampleResultWithDataShareWithHttpInfo(teamId, fieldId, id, updateSampleResultDTO).Data;
        public ApiResponse<SampleResultDTO> UpdateSampleResultWithDataShareWithHttpInfo(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO)
            => Execute<SampleResultDTO>("UpdateSampleResultWithDataShare", UpdateSampleResultWithDataShareRequest(teamId, fieldId, id, updateSampleResultDTO));
        public async Task<SampleResultDTO> UpdateSampleResultWithDataShareAsync(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<SampleResultDTO>("UpdateSampleResultWithDataShare", UpdateSampleResultWithDataShareRequest(teamId, fieldId, id, updateSampleResultDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<SampleResultDTO>> UpdateSampleResultWithDataShareWithHttpInfoAsync(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<SampleResultDTO>("UpdateSampleResultWithDataShare", UpdateSampleResultWithDataShareRequest(teamId, fieldId, id, updateSampleResultDTO), cancellationToken);
    }
}
