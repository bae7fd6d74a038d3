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
    public partial class CloudStorageControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CloudStorageControllerApi"/> class on the default configuration.
        /// </summary>
        public CloudStorageControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CloudStorageControllerApi"/> class with its own base path.
        /// </summary>
        public CloudStorageControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CloudStorageControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public CloudStorageControllerApi(Configuration configuration)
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
    }
}
