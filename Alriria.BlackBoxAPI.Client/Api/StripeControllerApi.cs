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
    public partial class StripeControllerApi : IStripeControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="StripeControllerApi"/> class on the default configuration.
        /// </summary>
        public StripeControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="StripeControllerApi"/> class with its own base path.
        /// </summary>
        public StripeControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="StripeControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public StripeControllerApi(Configuration configuration)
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

        private IRestRequest WebhookListenerRequest(string stripeSignature, string body)
            => NewRequest(Method.POST, "/api/stripe/webhook", body)
                .Header("Stripe-Signature", stripeSignature);
        public void WebhookListener(string stripeSignature, string body)
            => WebhookListenerWithHttpInfo(stripeSignature, body);
        public ApiResponse<Object> WebhookListenerWithHttpInfo(string stripeSignature, string body)
            => Execute<Object>("WebhookListener", WebhookListenerRequest(stripeSignature, body));
        public Task WebhookListenerAsync(string stripeSignature, string body, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("WebhookListener", WebhookListenerRequest(stripeSignature, body), cancellationToken);
        public Task<ApiResponse<Object>> WebhookListenerWithHttpInfoAsync(string stripeSignature, string body, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("WebhookListener", WebhookListenerRequest(stripeSignature, body), cancellationToken);
    }
}
