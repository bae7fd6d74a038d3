using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Alriria.BlackBoxAPI.Client.Client;

namespace Alriria.BlackBoxAPI.Client.Client
{
    public interface IReadableConfiguration
    {
        string AccessToken { get; }
        IDictionary<string, string> ApiKey { get; }
        IDictionary<string, string> ApiKeyPrefix { get; }
        string BasePath { get; }
        string DateTimeFormat { get; }
        IDictionary<string, string> DefaultHeader { get; }
        string TempFolderPath { get; }
        int Timeout { get; }
        string UserAgent { get; }
        string Username { get; }
        string Password { get; }

        bool FileBasedCookieStorage { get; set; }

        /// <summary>
        /// Gets the API key with prefix.
        /// </summary>
        /// <param name="apiKeyIdentifier">API key identifier (authentication scheme).</param>
        /// <returns>API key with prefix.</returns>
        string GetApiKeyWithPrefix(string apiKeyIdentifier);
    }

    public delegate System.Exception ExceptionFactory(string methodName, RestSharp.IRestResponse response);

    public interface IApiAccessor
    {
        Configuration Configuration { get; set; }
        string GetBasePath();


        /// <summary>
        /// Provides a factory method hook for the creation of exceptions.
        /// </summary>
        ExceptionFactory ExceptionFactory { get; set; }
    }
}

namespace Alriria.BlackBoxAPI.Client.Client
{
    /// <summary>
    /// Represents a set of configuration settings
    /// </summary>
    public class Configuration : IReadableConfiguration
    {
        /// <summary>
        /// Base path used until a caller sets another one.
        /// </summary>
        public const string DefaultBasePath = "http://localhost:8080";

        /// <summary>
        /// Default creation of exceptions for a given method name and response object:
        /// a connection failure gives an ApiException, a 401 a UserLoggedOutException (carrying the
        /// server's BlackBoxApiException as its inner exception), any other status of 400 and above a
        /// BlackBoxApiException with the server's message and throwable name.
        /// </summary>
        public static readonly ExceptionFactory DefaultExceptionFactory = (methodName, response) =>
        {
            int status = (int) response.StatusCode;
            if (status == 0)
            {
                return new ApiException(status,
                    string.Format("Error calling {0}: {1}", methodName, response.ErrorMessage), response.ErrorMessage,
                    response.ErrorException);
            }
            if (status < 400) return null;

            var apiException = BlackBoxApiException.FromResponse(methodName, response);
            if (status == 401) return new UserLoggedOutException(apiException.Message, apiException);
            return apiException;
        };

        private static Configuration _globalConfiguration;
        private string _basePath;

        /// <summary>
        /// Initializes a new instance of the <see cref="Configuration" /> class
        /// </summary>
        public Configuration()
        {
            ApiKey = new Dictionary<string, string>();
            ApiKeyPrefix = new Dictionary<string, string>();
            DefaultHeader = new Dictionary<string, string>();
            DateTimeFormat = "o";
            TempFolderPath = System.IO.Path.GetTempPath();
            Timeout = 100000;
            UserAgent = "OpenAPI-Generator/1.0.0/csharp";
            FileBasedCookieStorage = true;
            _basePath = DefaultBasePath;
            ApiClient = new ApiClient(this);
        }

        /// <summary>
        /// Gets or sets the default Configuration: a GlobalConfiguration, shared by every Api class
        /// made without its own configuration.
        /// </summary>
        public static Configuration Default
        {
            get { return _globalConfiguration ?? (_globalConfiguration = new GlobalConfiguration()); }
            set { _globalConfiguration = value; }
        }

        /// <summary>
        /// Gets or sets the API client that sends the requests of this configuration.
        /// </summary>
        public virtual ApiClient ApiClient { get; set; }

        /// <summary>
        /// Gets or sets the base path of the API; the API client follows it.
        /// </summary>
        public virtual string BasePath
        {
            get { return _basePath; }
            set
            {
                _basePath = value;
                if (ApiClient != null && !string.IsNullOrEmpty(value))
                {
                    ApiClient.RestClient.BaseUrl = new Uri(value);
                }
            }
        }

        public virtual string AccessToken { get; set; }
        public virtual IDictionary<string, string> ApiKey { get; set; }
        public virtual IDictionary<string, string> ApiKeyPrefix { get; set; }
        public virtual string DateTimeFormat { get; set; }
        public virtual IDictionary<string, string> DefaultHeader { get; set; }
        public virtual string TempFolderPath { get; set; }
        public virtual int Timeout { get; set; }
        public virtual string UserAgent { get; set; }
        public virtual string Username { get; set; }
        public virtual string Password { get; set; }

        /// <summary>
        /// Whether the session cookies are kept in the per-server cookie file (see ApiClient.CookieFilePath).
        /// </summary>
        public bool FileBasedCookieStorage { get; set; }

        /// <summary>
        /// Gets the API key with prefix.
        /// </summary>
        /// <param name="apiKeyIdentifier">API key identifier (authentication scheme).</param>
        /// <returns>API key with prefix.</returns>
        public string GetApiKeyWithPrefix(string apiKeyIdentifier)
        {
            string apiKeyValue;
            ApiKey.TryGetValue(apiKeyIdentifier, out apiKeyValue);
            string apiKeyPrefix;
            if (ApiKeyPrefix.TryGetValue(apiKeyIdentifier, out apiKeyPrefix))
                return apiKeyPrefix + " " + apiKeyValue;
            return apiKeyValue;
        }
    }
}
