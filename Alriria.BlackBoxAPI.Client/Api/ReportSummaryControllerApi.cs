/*
 * Reads and writes report summaries and VRT summaries for a team. A report summary is addressed
 * through a result test item, optionally scoped under a field; a VRT summary is addressed through
 * a job or a field. Each endpoint has a private builder that picks the HTTP method, fills the
 * teamId, fieldId, farmId, jobId, resultTestItemId or vrtSummaryId path segments and, for writes,
 * attaches a DTO body. Execute or ExecuteAsync then send the request through
 * Configuration.ApiClient with the current ExceptionFactory. Add uses POST and Update uses PUT on
 * the same route. Each result-test-item route also has a WithDataShare variant that only inserts a
 * fields/{fieldId} segment. Every endpoint is offered in four forms sharing its builder.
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
    public partial class ReportSummaryControllerApi : IReportSummaryControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ReportSummaryControllerApi"/> class on the default configuration.
        /// </summary>
        public ReportSummaryControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ReportSummaryControllerApi"/> class with its own base path.
        /// </summary>
        public ReportSummaryControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ReportSummaryControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public ReportSummaryControllerApi(Configuration configuration)
        {
            // Null selects Configuration.Default, which is the route the parameterless constructor
            // takes.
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
            // Taken from the RestClient inside Configuration.ApiClient, so it reflects the
            // Configuration assigned at call time, not at construction.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// body is null for the GET builders. For POST and PUT it carries a NewReportSummaryDTO or
        /// an UpdateVRTSummaryDTO.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            // Reads ExceptionFactory on each call, so replacing the property affects only later
            // requests. No endpoint here supplies returnType.
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            // Forwards the token to ApiClient.ExecuteAsync without wrapping it.
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// POST on the same route that UpdateReportSummaryRequest uses with PUT. Only the HTTP
        /// method differs between the two builders.
        /// </summary>
        private IRestRequest AddReportSummaryRequest(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/result-test-items/{resultTestItemId}/report-summary", newReportSummaryDTO)
                .Path("teamId", teamId).Path("resultTestItemId", resultTestItemId);
        /// <summary>
        /// Returns the ReportSummaryDTO from Data and drops the rest of the ApiResponse.
        /// </summary>
        public ReportSummaryDTO AddReportSummary(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => AddReportSummaryWithHttpInfo(teamId, resultTestItemId, newReportSummaryDTO).Data;
        /// <summary>
        /// "AddReportSummary" labels the operation for ApiClient.Execute, and the async forms pass
        /// the same label.
        /// </summary>
        public ApiResponse<ReportSummaryDTO> AddReportSummaryWithHttpInfo(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => Execute<ReportSummaryDTO>("AddReportSummary", AddReportSummaryRequest(teamId, resultTestItemId, newReportSummaryDTO));
        /// <summary>
        /// ConfigureAwait(false) keeps the unwrapping of Data off the caller's synchronization
        /// context.
        /// </summary>
        public async Task<ReportSummaryDTO> AddReportSummaryAsync(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<ReportSummaryDTO>("AddReportSummary", AddReportSummaryRequest(teamId, resultTestItemId, newReportSummaryDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ApiClient task directly, so no async state machine is created for this form.
        /// </summary>
        public Task<ApiResponse<ReportSummaryDTO>> AddReportSummaryWithHttpInfoAsync(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<ReportSummaryDTO>("AddReportSummary", AddReportSummaryRequest(teamId, resultTestItemId, newReportSummaryDTO), cancellationToken);

        /// <summary>
        /// Same as AddReportSummaryRequest, with fields/{fieldId} inserted after the team. The
        /// argument order teamId, fieldId, resultTestItemId follows the order of the segments in
        /// the path.
        /// </summary>
        private IRestRequest AddReportSummaryWithDataShareRequest(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/fields/{fieldId}/result-test-items/{resultTestItemId}/report-summary", newReportSummaryDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId)
                .Path("resultTestItemId", resultTestItemId);
        /// <summary>
        /// All three ids are long. Swapping fieldId and resultTestItemId still compiles but
        /// addresses a different resource.
        /// </summary>
        public ReportSummaryDTO AddReportSummaryWithDataShare(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => AddReportSummaryWithDataShareWithHttpInfo(teamId, fieldId, resultTestItemId, newReportSummaryDTO).Data;
        /// <summary>
        /// Uses its own operation label, distinct from the one AddReportSummary passes.
        /// </summary>
        public ApiResponse<ReportSummaryDTO> AddReportSummaryWithDataShareWithHttpInfo(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => Execute<ReportSummaryDTO>("AddReportSummaryWithDataShare", AddReportSummaryWithDataShareRequest(teamId, fieldId, resultTestItemId, newReportSummaryDTO));
        /// <summary>
        /// Awaits the field-scoped POST and returns only Data.
        /// </summary>
        public async Task<ReportSummaryDTO> AddReportSummaryWithDataShareAsync(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<ReportSummaryDTO>("AddReportSummaryWithDataShare", AddReportSummaryWithDataShareRequest(teamId, fieldId, resultTestItemId, newReportSummaryDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ApiClient task unchanged, with the token passed through.
        /// </summary>
        public Task<ApiResponse<ReportSummaryDTO>> AddReportSummaryWithDataShareWithHttpInfoAsync(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<ReportSummaryDTO>("AddReportSummaryWithDataShare", AddReportSummaryWithDataShareRequest(teamId, fieldId, resultTestItemId, newReportSummaryDTO), cancellationToken);

        /// <summary>
        /// testItemId is a whole List&lt;long&gt; and the dates are DateTime values, each handed to
        /// Query as is. How a list or a date appears in the query string is left to Query.
        /// </summary>
        private IRestRequest GetReportSummariesRequest(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}/report-summaries")
                .Path("teamId", teamId).Path("farmId", farmId).Query("testItemId", testItemId)
                .Query("startDate", startDate).Query("endDate", endDate);
        /// <summary>
        /// startDate and endDate are both DateTime, so passing them in the wrong order compiles
        /// without complaint.
        /// </summary>
        public List<ReportSummaryDTO> GetReportSummaries(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate)
            => GetReportSummariesWithHttpInfo(teamId, farmId, testItemId, startDate, endDate).Data;
        /// <summary>
        /// The WithHttpInfo form exposes the full ApiResponse around the list.
        /// </summary>
        public ApiResponse<List<ReportSummaryDTO>> GetReportSummariesWithHttpInfo(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate)
            => Execute<List<ReportSummaryDTO>>("GetReportSummaries", GetReportSummariesRequest(teamId, farmId, testItemId, startDate, endDate));
        /// <summary>
        /// ConfigureAwait(false) is applied before the list in Data is returned.
        /// </summary>
        public async Task<List<ReportSummaryDTO>> GetReportSummariesAsync(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<ReportSummaryDTO>>("GetReportSummaries", GetReportSummariesRequest(teamId, farmId, testItemId, startDate, endDate), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Hands back the ExecuteAsync task, so callers get the ApiResponse wrapping the list.
        /// </summary>
        public Task<ApiResponse<List<ReportSummaryDTO>>> GetReportSummariesWithHttpInfoAsync(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<ReportSummaryDTO>>("GetReportSummaries", GetReportSummariesRequest(teamId, farmId, testItemId, startDate, endDate), cancellationToken);

        /// <summary>
        /// GET on the route that Add and Update use with POST and PUT. It takes no body.
        /// </summary>
        private IRestRequest GetReportSummaryByResultTestItemRequest(long teamId, long resultTestItemId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/result-test-items/{resultTestItemId}/report-summary")
                .Path("teamId", teamId).Path("resultTestItemId", resultTestItemId);
        /// <summary>
        /// Returns a single ReportSummaryDTO, unlike GetReportSummaries, which returns a list.
        /// </summary>
        public ReportSummaryDTO GetReportSummaryByResultTestItem(long teamId, long resultTestItemId)
            => GetReportSummaryByResultTestItemWithHttpInfo(teamId, resultTestItemId).Data;
        /// <summary>
        /// "GetReportSummaryByResultTestItem" labels the operation, and the same label is reused by
        /// both async forms.
        /// </summary>
        public ApiResponse<ReportSummaryDTO> GetReportSummaryByResultTestItemWithHttpInfo(long teamId, long resultTestItemId)
            => Execute<ReportSummaryDTO>("GetReportSummaryByResultTestItem", GetReportSummaryByResultTestItemRequest(teamId, resultTestItemId));
        /// <summary>
        /// Unwraps Data after an await that does not capture the synchronization context.
        /// </summary>
        public async Task<ReportSummaryDTO> GetReportSummaryByResultTestItemAsync(long teamId, long resultTestItemId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<ReportSummaryDTO>("GetReportSummaryByResultTestItem", GetReportSummaryByResultTestItemRequest(teamId, resultTestItemId), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the task directly for callers that need the ApiResponse.
        /// </summary>
        public Task<ApiResponse<ReportSummaryDTO>> GetReportSummaryByResultTestItemWithHttpInfoAsync(long teamId, long resultTestItemId, CancellationToken cancellationToken = default)
            => ExecuteAsync<ReportSummaryDTO>("GetReportSummaryByResultTestItem", GetReportSummaryByResultTestItemRequest(teamId, resultTestItemId), cancellationToken);

        /// <summary>
        /// Field-scoped variant of GetReportSummaryByResultTestItemRequest. It shares its route
        /// with the WithDataShare add and update builders.
        /// </summary>
        private IRestRequest GetReportSummaryByResultTestItemWithDataShareRequest(long teamId, long fieldId, long resultTestItemId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/fields/{fieldId}/result-test-items/{resultTestItemId}/report-summary")
                .Path("teamId", teamId).Path("fieldId", fieldId)
                .Path("resultTestItemId", resultTestItemId);
        /// <summary>
        /// Same three long ids in path order. A swapped argument still compiles.
        /// </summary>
        public ReportSummaryDTO GetReportSummaryByResultTestItemWithDataShare(long teamId, long fieldId, long resultTestItemId)
            => GetReportSummaryByResultTestItemWithDataShareWithHttpInfo(teamId, fieldId, resultTestItemId).Data;
        /// <summary>
        /// Operation label for the field-scoped read.
        /// </summary>
        public ApiResponse<ReportSummaryDTO> GetReportSummaryByResultTestItemWithDataShareWithHttpInfo(long teamId, long fieldId, long resultTestItemId)
            => Execute<ReportSummaryDTO>("GetReportSummaryByResultTestItemWithDataShare", GetReportSummaryByResultTestItemWithDataShareRequest(teamId, fieldId, resultTestItemId));
        /// <summary>
        /// Awaits with ConfigureAwait(false) and returns the ReportSummaryDTO.
        /// </summary>
        public async Task<ReportSummaryDTO> GetReportSummaryByResultTestItemWithDataShareAsync(long teamId, long fieldId, long resultTestItemId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<ReportSummaryDTO>("GetReportSummaryByResultTestItemWithDataShare", GetReportSummaryByResultTestItemWithDataShareRequest(teamId, fieldId, resultTestItemId), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ExecuteAsync task unchanged.
        /// </summary>
        public Task<ApiResponse<ReportSummaryDTO>> GetReportSummaryByResultTestItemWithDataShareWithHttpInfoAsync(long teamId, long fieldId, long resultTestItemId, CancellationToken cancellationToken = default)
            => ExecuteAsync<ReportSummaryDTO>("GetReportSummaryByResultTestItemWithDataShare", GetReportSummaryByResultTestItemWithDataShareRequest(teamId, fieldId, resultTestItemId), cancellationToken);

        /// <summary>
        /// Addressed by job rather than by result test item, and it has no field-scoped variant.
        /// </summary>
        private IRestRequest GetVRTSummaryByJobIdRequest(long teamId, long jobId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/jobs/{jobId}/vrt-summary")
                .Path("teamId", teamId).Path("jobId", jobId);
        /// <summary>
        /// Typed System.Object, so callers receive whatever ApiClient yields for Object and must
        /// inspect it themselves.
        /// </summary>
        public System.Object GetVRTSummaryByJobId(long teamId, long jobId)
            => GetVRTSummaryByJobIdWithHttpInfo(teamId, jobId).Data;
        /// <summary>
        /// Execute is called with Object as T, so the ApiResponse carries no typed model.
        /// </summary>
        public ApiResponse<Object> GetVRTSummaryByJobIdWithHttpInfo(long teamId, long jobId)
            => Execute<Object>("GetVRTSummaryByJobId", GetVRTSummaryByJobIdRequest(teamId, jobId));
        /// <summary>
        /// Unwraps Data after ConfigureAwait(false), still as System.Object.
        /// </summary>
        public async Task<System.Object> GetVRTSummaryByJobIdAsync(long teamId, long jobId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<Object>("GetVRTSummaryByJobId", GetVRTSummaryByJobIdRequest(teamId, jobId), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the untyped ApiResponse task directly.
        /// </summary>
        public Task<ApiResponse<Object>> GetVRTSummaryByJobIdWithHttpInfoAsync(long teamId, long jobId, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("GetVRTSummaryByJobId", GetVRTSummaryByJobIdRequest(teamId, jobId), cancellationToken);

        /// <summary>
        /// PUT to the route that AddReportSummaryRequest posts to, with the same
        /// NewReportSummaryDTO body type.
        /// </summary>
        private IRestRequest UpdateReportSummaryRequest(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/result-test-items/{resultTestItemId}/report-summary", newReportSummaryDTO)
                .Path("teamId", teamId).Path("resultTestItemId", resultTestItemId);
        /// <summary>
        /// Takes a NewReportSummaryDTO, the same type Add takes, and returns a ReportSummaryDTO.
        /// </summary>
        public ReportSummaryDTO UpdateReportSummary(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => UpdateReportSummaryWithHttpInfo(teamId, resultTestItemId, newReportSummaryDTO).Data;
        /// <summary>
        /// Its "UpdateReportSummary" label separates it from the POST on the same route.
        /// </summary>
        public ApiResponse<ReportSummaryDTO> UpdateReportSummaryWithHttpInfo(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => Execute<ReportSummaryDTO>("UpdateReportSummary", UpdateReportSummaryRequest(teamId, resultTestItemId, newReportSummaryDTO));
        /// <summary>
        /// Awaits the PUT and returns only Data.
        /// </summary>
        public async Task<ReportSummaryDTO> UpdateReportSummaryAsync(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<ReportSummaryDTO>("UpdateReportSummary", UpdateReportSummaryRequest(teamId, resultTestItemId, newReportSummaryDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ApiClient task so callers can read the whole ApiResponse.
        /// </summary>
        public Task<ApiResponse<ReportSummaryDTO>> UpdateReportSummaryWithHttpInfoAsync(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<ReportSummaryDTO>("UpdateReportSummary", UpdateReportSummaryRequest(teamId, resultTestItemId, newReportSummaryDTO), cancellationToken);

        /// <summary>
        /// Field-scoped PUT variant. fieldId sits between teamId and resultTestItemId in both the
        /// signature and the path.
        /// </summary>
        private IRestRequest UpdateReportSummaryWithDataShareRequest(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/result-test-items/{resultTestItemId}/report-summary", newReportSummaryDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId)
                .Path("resultTestItemId", resultTestItemId);
        /// <summary>
        /// Mirrors AddReportSummaryWithDataShare's parameters exactly. Only the HTTP method of the
        /// built request differs.
        /// </summary>
        public ReportSummaryDTO UpdateReportSummaryWithDataShare(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => UpdateReportSummaryWithDataShareWithHttpInfo(teamId, fieldId, resultTestItemId, newReportSummaryDTO).Data;
        /// <summary>
        /// Operation label for the field-scoped update.
        /// </summary>
        public ApiResponse<ReportSummaryDTO> UpdateReportSummaryWithDataShareWithHttpInfo(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO)
            => Execute<ReportSummaryDTO>("UpdateReportSummaryWithDataShare", UpdateReportSummaryWithDataShareRequest(teamId, fieldId, resultTestItemId, newReportSummaryDTO));
        /// <summary>
        /// ConfigureAwait(false), then Data is returned.
        /// </summary>
        public async Task<ReportSummaryDTO> UpdateReportSummaryWithDataShareAsync(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<ReportSummaryDTO>("UpdateReportSummaryWithDataShare", UpdateReportSummaryWithDataShareRequest(teamId, fieldId, resultTestItemId, newReportSummaryDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ExecuteAsync task unchanged.
        /// </summary>
        public Task<ApiResponse<ReportSummaryDTO>> UpdateReportSummaryWithDataShareWithHttpInfoAsync(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<ReportSummaryDTO>("UpdateReportSummaryWithDataShare", UpdateReportSummaryWithDataShareRequest(teamId, fieldId, resultTestItemId, newReportSummaryDTO), cancellationToken);

        /// <summary>
        /// PUT keyed by field and vrtSummaryId under the plural vrt-summaries route, not by job
        /// like the VRT read. The body is an UpdateVRTSummaryDTO.
        /// </summary>
        private IRestRequest UpdateVRTSummaryValuesRequest(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/vrt-summaries/{vrtSummaryId}", updateVRTSummaryDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId).Path("vrtSummaryId", vrtSummaryId);
        /// <summary>
        /// Returns an untyped System.Object, like GetVRTSummaryByJobId.
        /// </summary>
        public System.Object UpdateVRTSummaryValues(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO)
            => UpdateVRTSummaryValuesWithHttpInfo(teamId, fieldId, vrtSummaryId, updateVRTSummaryDTO).Data;
        /// <summary>
        /// Object is used as T, so no model type checks the response.
        /// </summary>
        public ApiResponse<Object> UpdateVRTSummaryValuesWithHttpInfo(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO)
            => Execute<Object>("UpdateVRTSummaryValues", UpdateVRTSummaryValuesRequest(teamId, fieldId, vrtSummaryId, updateVRTSummaryDTO));
        /// <summary>
        /// Awaits without capturing the context and returns the untyped Data.
        /// </summary>
        public async Task<System.Object> UpdateVRTSummaryValuesAsync(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<Object>("UpdateVRTSummaryValues", UpdateVRTSummaryValuesRequest(teamId, fieldId, vrtSummaryId, updateVRTSummaryDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ApiClient task directly, with the cancellation token passed through.
        /// </summary>
        public Task<ApiResponse<Object>> UpdateVRTSummaryValuesWithHttpInfoAsync(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("UpdateVRTSummaryValues", UpdateVRTSummaryValuesRequest(teamId, fieldId, vrtSummaryId, updateVRTSummaryDTO), cancellationToken);
    }
}
