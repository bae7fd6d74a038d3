using System;

namespace Alriria.BlackBoxAPI.Client.Client
{
    /// <summary>
    /// API Exception
    /// </summary>
    public class ApiException : Exception
    {
        /// <summary>
        /// Gets or sets the error code (HTTP status code)
        /// </summary>
        public int ErrorCode { get; set; }

        /// <summary>
        /// Gets or sets the error content (body json object)
        /// </summary>
        public object ErrorContent { get; private set; }

        public ApiException() { }

        public ApiException(int errorCode, string message) : base(message)
        {
            ErrorCode = errorCode;
        }

        public ApiException(int errorCode, string message, object errorContent = null, Exception innerException = null)
            : base(message, innerException)
        {
            ErrorCode = errorCode;
            ErrorContent = errorContent;
        }
    }

    /// <summary>
    /// An error the back-end reported: its message and the name of the exception it threw
    /// (e.g. "LogoNotFoundException"), read from the JSON error body.
    /// </summary>
    public class BlackBoxApiException : ApiException
    {
        /// <summary>
        /// Name of the exception the server threw.
        /// </summary>
        public string Throwable { get; private set; }

        public BlackBoxApiException(int errorCode, string message, string throwable, object errorContent = null)
            : base(errorCode, message, errorContent)
        {
            Throwable = throwable;
        }

        /// <summary>
        /// Reads the JSON error body {"message": ..., "throwable": ...}; a body that is not such an
        /// object gives its text (or the status) as the message.
        /// </summary>
        public static BlackBoxApiException FromResponse(string methodName, RestSharp.IRestResponse response)
        {
            int status = (int) response.StatusCode;
            string message = null, throwable = null;
            try
            {
                var body = Newtonsoft.Json.Linq.JObject.Parse(response.Content ?? "");
                message = (string) body["message"];
                throwable = (string) body["throwable"];
            }
            catch (Newtonsoft.Json.JsonException)
            {
                message = string.IsNullOrWhiteSpace(response.Content) ? null : response.Content;
            }
            if (string.IsNullOrEmpty(message))
            {
                message = string.Format("Error calling {0}: {1} {2}", methodName, status, response.StatusDescription);
            }
            return new BlackBoxApiException(status, message, throwable, response.Content);
        }
    }

    /// <summary>
    /// The request was refused because no user is signed in (HTTP 401), also for a failed sign-in.
    /// The server's error is the inner BlackBoxApiException.
    /// </summary>
    public class UserLoggedOutException : ApiException
    {
        public UserLoggedOutException(string message, BlackBoxApiException innerException)
            : base(401, message, innerException?.ErrorContent, innerException)
        {
        }
    }

    /// <summary>
    /// A downloaded file failed its MD5 check or would lie outside its folder.
    /// </summary>
    public class FileInvalidException : Exception
    {
        public FileInvalidException(string message) : base(message) { }
    }

    /// <summary>
    /// A downloaded file could not be written.
    /// </summary>
    public class FileCouldNotBeSavedException : Exception
    {
        public FileCouldNotBeSavedException(string message, Exception innerException) : base(message, innerException) { }
    }
}
