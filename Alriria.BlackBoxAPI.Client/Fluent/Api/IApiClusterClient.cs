using Alriria.BlackBoxAPI.Client.Client;

namespace Alriria.BlackBoxAPI.Client.Fluent.Api
{
    /// <summary>
    /// The client that sends requests to one back-end server.
    /// </summary>
    public interface IApiClusterClient
    {
        /// <summary>
        /// The configuration (base path, cookie storage, temp folder) of the client.
        /// </summary>
        Configuration Configuration { get; }
    }
}
