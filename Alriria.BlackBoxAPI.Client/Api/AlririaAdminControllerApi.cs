/*
 * Wraps the admin endpoints of a REST API: generating a one-time login for a user id, generating a
 * support token with an expiry in minutes, listing companies, looking up a user by email, and
 * performing a one-time login from an OTLDTO body. Each endpoint has a private builder that
 * creates its request through NewRequest and attaches path or query values. Four public forms
 * (plain, WithHttpInfo, Async and WithHttpInfoAsync) then pass that request to Execute or
 * ExecuteAsync. All traffic goes through Configuration.ApiClient, and ExceptionFactory is handed
 * over on every call, so both must be set before any endpoint method is used.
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
    public partial class AlririaAdminControllerApi : IAlririaAdminControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AlririaAdminControllerApi"/> class on the default configuration.
        /// </summary>
        public AlririaAdminControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AlririaAdminControllerApi"/> class with its own base path.
        /// </summary>
        public AlririaAdminControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AlririaAdminControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public AlririaAdminControllerApi(Configuration configuration)
        {
            // The ?? fallback leaves Configuration non-null once construction finishes.
            // NewRequest, Execute, ExecuteAsync and GetBasePath all dereference
            // Configuration.ApiClient without a check, so setting the property to null later makes
            // the next call throw NullReferenceException.
            Configuration = configuration ?? Configuration.Default;
            // ExceptionFactory is read on each Execute and ExecuteAsync call rather than captured
            // by them, so replacing it after construction affects every later request from this
            // instance.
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
            // Reads the URL from the RestSharp client inside Configuration.ApiClient, so it
            // reports what that client holds at the moment of the call.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every request builder below goes through here. body stays null for endpoints without a
        /// payload, which is every endpoint here except PerformOneTimeLogin.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// No method in this class passes returnType, so it is always null here and the response is
        /// read as T alone.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Unlike Execute, this takes no returnType, and the CancellationToken is passed through
        /// unchanged.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// userId goes into the URL through Path under the same name as the {userId} placeholder,
        /// so renaming one without the other would leave them mismatched.
        /// </summary>
        private IRestRequest GenerateOneTimeLoginRequest(long userId)
            => NewRequest(Method.POST, "/api/admin/users/{userId}/one-time-login")
                .Path("userId", userId);
        /// <summary>
        /// Keeps only Data and drops the rest of the ApiResponse. Use the WithHttpInfo form when
        /// the status or headers matter.
        /// </summary>
        public string GenerateOneTimeLogin(long userId)
            => GenerateOneTimeLoginWithHttpInfo(userId).Data;
        public ApiResponse<string> GenerateOneTimeLoginWithHttpInfo(long userId)
            => Execute<string>("GenerateOneTimeLogin", GenerateOneTimeLoginRequest(userId));
        /// <summary>
        /// ConfigureAwait(false) stops the continuation from resuming on the caller's captured
        /// context, so a caller that blocks on this task does not deadlock waiting for that
        /// context.
        /// </summary>
        public async Task<string> GenerateOneTimeLoginAsync(long userId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("GenerateOneTimeLogin", GenerateOneTimeLoginRequest(userId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> GenerateOneTimeLoginWithHttpInfoAsync(long userId, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("GenerateOneTimeLogin", GenerateOneTimeLoginRequest(userId), cancellationToken);

        /// <summary>
        /// minutesToExpire is sent as a query value, not a body. A call with 30 sends a POST to
        /// /api/admin/support-token carrying minutesToExpire=30.
        /// </summary>
        private IRestRequest GenerateSupportTokenRequest(long minutesToExpire)
            => NewRequest(Method.POST, "/api/admin/support-token")
                .Query("minutesToExpire", minutesToExpire);
        public string GenerateSupportToken(long minutesToExpire)
            => GenerateSupportTokenWithHttpInfo(minutesToExpire).Data;
        public ApiResponse<string> GenerateSupportTokenWithHttpInfo(long minutesToExpire)
            => Execute<string>("GenerateSupportToken", GenerateSupportTokenRequest(minutesToExpire));
        public async Task<string> GenerateSupportTokenAsync(long minutesToExpire, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("GenerateSupportToken", GenerateSupportTokenRequest(minutesToExpire), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> GenerateSupportTokenWithHttpInfoAsync(long minutesToExpire, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("GenerateSupportToken", GenerateSupportTokenRequest(minutesToExpire), cancellationToken);

        /// <summary>
        /// Takes no parameters and sends no body; the whole company list comes back in one response
        /// with no paging.
        /// </summary>
        private IRestRequest GetAllCompaniesRequest()
            => NewRequest(Method.GET, "/api/admin/companies");
        public List<CompanyDTO> GetAllCompanies()
            => GetAllCompaniesWithHttpInfo().Data;
        public ApiResponse<List<CompanyDTO>> GetAllCompaniesWithHttpInfo()
            => Execute<List<CompanyDTO>>("GetAllCompanies", GetAllCompaniesRequest());
        public async Task<List<CompanyDTO>> GetAllCompaniesAsync(CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<CompanyDTO>>("GetAllCompanies", GetAllCompaniesRequest(), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<CompanyDTO>>> GetAllCompaniesWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<List<CompanyDTO>>("GetAllCompanies", GetAllCompaniesRequest(), cancellationToken);

        /// <summary>
        /// The email travels as a query value on /api/admin/users, whereas GenerateOneTimeLogin
        /// puts its user id in the path.
        /// </summary>
        private IRestRequest GetUserByEmailRequest(string email)
            => NewRequest(Method.GET, "/api/admin/users")
                .Query("email", email);
        public AppUserDTO GetUserByEmail(string email)
            => GetUserByEmailWithHttpInfo(email).Data;
        public ApiResponse<AppUserDTO> GetUserByEmailWithHttpInfo(string email)
            => Execute<AppUserDTO>("GetUserByEmail", GetUserByEmailRequest(email));
        public async Task<AppUserDTO> GetUserByEmailAsync(string email, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<AppUserDTO>("GetUserByEmail", GetUserByEmailRequest(email), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<AppUserDTO>> GetUserByEmailWithHttpInfoAsync(string email, CancellationToken cancellationToken = default)
            => ExecuteAsync<AppUserDTO>("GetUserByEmail", GetUserByEmailRequest(email), cancellationToken);

        /// <summary>
        /// This is the only builder in the class that passes a body to NewRequest.
        /// </summary>
        private IRestRequest PerformOneTimeLoginRequest(OTLDTO OTLDTO)
            => NewRequest(Method.POST, "/api/admin/one-time-login", OTLDTO);
        /// <summary>
        /// The ApiResponse is discarded, so callers get neither data nor status from this form.
        /// </summary>
        public void PerformOneTimeLogin(OTLDTO OTLDTO)
            => PerformOneTimeLoginWithHttpInfo(OTLDTO);
        public ApiResponse<Object> PerformOneTimeLoginWithHttpInfo(OTLDTO OTLDTO)
            => Execute<Object>("PerformOneTimeLogin", PerformOneTimeLoginRequest(OTLDTO));
        /// <summary>
        /// Returns the Task&lt;ApiResponse&lt;Object&gt;&gt; as a plain Task, which works because
        /// Task&lt;T&gt; derives from Task. Callers can await completion but cannot reach the
        /// response through this signature.
        /// </summary>
        public Task PerformOneTimeLoginAsync(OTLDTO OTLDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("PerformOneTimeLogin", PerformOneTimeLoginRequest(OTLDTO), cancellationToken);
        public Task<ApiResponse<Object>> PerformOneTimeLoginWithHttpInfoAsync(OTLDTO OTLDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("PerformOneTimeLogin", PerformOneTimeLoginRequest(OTLDTO), cancellationToken);
    }
}
