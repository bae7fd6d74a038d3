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
    public partial class SecurityControllerApi : ISecurityControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SecurityControllerApi"/> class on the default configuration.
        /// </summary>
        public SecurityControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SecurityControllerApi"/> class with its own base path.
        /// </summary>
        public SecurityControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="SecurityControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public SecurityControllerApi(Configuration configuration)
        {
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
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        private IRestRequest LogoutRequest()
            => NewRequest(Method.POST, "/api/auth/logout");
        public void Logout()
            => LogoutWithHttpInfo();
        public ApiResponse<Object> LogoutWithHttpInfo()
            => Execute<Object>("Logout", LogoutRequest());
        public Task LogoutAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("Logout", LogoutRequest(), cancellationToken);
        public Task<ApiResponse<Object>> LogoutWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("Logout", LogoutRequest(), cancellationToken);

        private IRestRequest RefreshTokenRequest()
            => NewRequest(Method.POST, "/api/auth/refresh");
        public void RefreshToken()
            => RefreshTokenWithHttpInfo();
        public ApiResponse<Object> RefreshTokenWithHttpInfo()
            => Execute<Object>("RefreshToken", RefreshTokenRequest());
        public Task RefreshTokenAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("RefreshToken", RefreshTokenRequest(), cancellationToken);
        public Task<ApiResponse<Object>> RefreshTokenWithHttpInfoAsync(CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("RefreshToken", RefreshTokenRequest(), cancellationToken);
    }
}
