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
    public partial class AuthControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AuthControllerApi"/> class on the default configuration.
        /// </summary>
        public AuthControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AuthControllerApi"/> class with its own base path.
        /// </summary>
        public AuthControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AuthControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public AuthControllerApi(Configuration configuration)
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

        public ApiResponse<LoginResponse> login(AuthLogin authLogin)
        {
            var request = NewRequest(Method.POST, "/api/auth/login", authLogin);
            return Execute<LoginResponse>("login", request);
        }
    }
}
