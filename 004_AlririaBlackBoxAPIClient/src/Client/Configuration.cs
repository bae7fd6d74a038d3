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
