/*
 * Exposes read-only test item queries of the REST API, each an HTTP GET, through the current
 * Configuration's ApiClient. For each query a private builder makes the request and four public
 * wrappers run it synchronously or asynchronously, returning either the deserialized
 * List<TestItemDTO> or the full ApiResponse. Configuration and ExceptionFactory are read on every
 * call, so changing them after construction redirects later requests.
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
    public partial class TestItemControllerApi : ITestItemControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="TestItemControllerApi"/> class on the default configuration.
        /// </summary>
        public TestItemControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TestItemControllerApi"/> class with its own base path.
        /// </summary>
        public TestItemControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TestItemControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public TestItemControllerApi(Configuration configuration)
        {
            // A null argument, as the parameterless constructor passes, falls back to
            // Configuration.Default.
            Configuration = configuration ?? Configuration.Default;
            // Starting hook only; Execute and ExecuteAsync read the property per call, so a
            // replacement applies to later requests.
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
            // Read through the RestClient of the current configuration's ApiClient, so it follows
            // any replacement of the Configuration property.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            // No caller in this class passes returnType, so it is always null here; the operation
            // name string goes with each request.
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// The only builder without parameters: a GET of /api/test-items with no path values, query
        /// or body.
        /// </summary>
        private IRestRequest GetAllTestItemsRequest()
            => NewRequest(Method.GET, "/api/test-items");
        public List<TestItemDTO> GetAllTestItems()
            => GetAllTestItemsWithHttpInfo().Data;
        public ApiResponse<List<TestItemDTO>> GetAllTestItemsWithHttpInfo()
            => Execute<List<TestItemDTO>>("GetAllTestItems", GetAllTestItemsRequest());
        public async Task<List<TestItemDTO>> GetAllTestItemsAsync(CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<TestItemDTO>>("GetAllTestItems", GetAllTestItemsRequest(), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<TestItemDTO>>> GetAllTestItemsWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<List<TestItemDTO>>("GetAllTestItems", GetAllTestItemsRequest(), cancellationToken);

        /// <summary>
        /// filterModules defaults to null and is always handed to Query even when the caller omits
        /// it; whether a null value adds anything to the URL is up to Query. groupId must keep the
        /// {groupId} placeholder name.
        /// </summary>
        private IRestRequest GetTestItemsRequest(long groupId, bool? filterModules = null)
            => NewRequest(Method.GET, "/api/groups/{groupId}/test-items")
                .Path("groupId", groupId).Query("filterModules", filterModules);
        /// <summary>
        /// All four wrappers give filterModules the same null default, so leaving it out behaves
        /// alike in the synchronous and asynchronous forms.
        /// </summary>
        public List<TestItemDTO> GetTestItems(long groupId, bool? filterModules = null)
            => GetTestItemsWithHttpInfo(groupId, filterModules).Data;
        public ApiResponse<List<TestItemDTO>> GetTestItemsWithHttpInfo(long groupId, bool? filterModules = null)
            => Execute<List<TestItemDTO>>("GetTestItems", GetTestItemsRequest(groupId, filterModules));
        /// <summary>
        /// filterModules comes before cancellationToken, so passing only a token needs a named
        /// argument, for example GetTestItemsAsync(5, cancellationToken: ct).
        /// </summary>
        public async Task<List<TestItemDTO>> GetTestItemsAsync(long groupId, bool? filterModules = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<TestItemDTO>>("GetTestItems", GetTestItemsRequest(groupId, filterModules), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<TestItemDTO>>> GetTestItemsWithHttpInfoAsync(long groupId, bool? filterModules = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<TestItemDTO>>("GetTestItems", GetTestItemsRequest(groupId, filterModules), cancellationToken);

        /// <summary>
        /// Same shape as GetTestItemsRequest but scoped by team: teamId fills
        /// /api/teams/{teamId}/test-items and filterModules goes to Query the same way.
        /// </summary>
        private IRestRequest GetTestItemsForTeamRequest(long teamId, bool? filterModules = null)
            => NewRequest(Method.GET, "/api/teams/{teamId}/test-items")
                .Path("teamId", teamId).Query("filterModules", filterModules);
        public List<TestItemDTO> GetTestItemsForTeam(long teamId, bool? filterModules = null)
            => GetTestItemsForTeamWithHttpInfo(teamId, filterModules).Data;
        public ApiResponse<List<TestItemDTO>> GetTestItemsForTeamWithHttpInfo(long teamId, bool? filterModules = null)
            => Execute<List<TestItemDTO>>("GetTestItemsForTeam", GetTestItemsForTeamRequest(teamId, filterModules));
        /// <summary>
        /// ConfigureAwait(false) keeps the Data read off the caller's synchronization context.
        /// </summary>
        public async Task<List<TestItemDTO>> GetTestItemsForTeamAsync(long teamId, bool? filterModules = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<TestItemDTO>>("GetTestItemsForTeam", GetTestItemsForTeamRequest(teamId, filterModules), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Hands back the ExecuteAsync task unawaited; the request is already built when the method
        /// returns.
        /// </summary>
        public Task<ApiResponse<List<TestItemDTO>>> GetTestItemsForTeamWithHttpInfoAsync(long teamId, bool? filterModules = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<TestItemDTO>>("GetTestItemsForTeam", GetTestItemsForTeamRequest(teamId, filterModules), cancellationToken);
    }
}
