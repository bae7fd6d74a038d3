using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Threading;
using System.Threading.Tasks;
using Ionic.Zip;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Fluent.Api;

namespace Alriria.BlackBoxAPI.Client.Client
{
    /// <summary>
    /// API client is mainly responsible for making the HTTP call to the API back-end: it builds and
    /// sends the requests of the Api classes, (de)serialises JSON with Newtonsoft, keeps the session
    /// cookies in a per-server cookie file and stores downloaded files.
    /// </summary>
    public class ApiClient : IApiClusterClient
    {
        public const string COMPANY_NAME = "Alriria";
        public const string PROJECT_NAME = "BlackBoxCore";

        private readonly JsonSerializerSettings serializerSettings = new JsonSerializerSettings
        {
            ConstructorHandling = ConstructorHandling.AllowNonPublicDefaultConstructor,
            Converters = { new ObjectTypeConverter() }
        };

        private string lastSavedCookies;

        /// <summary>
        /// Folder the downloaded files are stored in, one sub-folder per file base name
        /// (see FileUtils.setFileDownloadLocation).
        /// </summary>
        public string fileStorageLocation;

        /// <summary>
        /// Initializes a new instance of the <see cref="ApiClient" /> class for a configuration.
        /// </summary>
        public ApiClient(Configuration config)
        {
            Configuration = config ?? Configuration.Default;
            RestClient = new RestClient(Configuration.BasePath) { CookieContainer = new CookieContainer() };
            fileStorageLocation = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                COMPANY_NAME, PROJECT_NAME, "localstorage");
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ApiClient" /> class with its own configuration.
        /// </summary>
        public ApiClient(string basePath = Configuration.DefaultBasePath)
            : this(new Configuration { BasePath = basePath })
        {
            Configuration.ApiClient = this;
        }

        /// <summary>
        /// Gets or sets the Configuration.
        /// </summary>
        public Configuration Configuration { get; set; }

        /// <summary>
        /// Gets or sets the RestClient.
        /// </summary>
        public RestClient RestClient { get; set; }

        #region Requests

        /// <summary>
        /// Creates a request for a path under the base path, with a JSON body when one is given.
        /// </summary>
        public IRestRequest NewRequest(Method method, string path, object body = null)
        {
            var request = new RestRequest(path, method) { Timeout = Configuration.Timeout };
            foreach (var header in Configuration.DefaultHeader)
                request.AddHeader(header.Key, header.Value);
            request.AddHeader("Accept", "application/json");
            if (body != null)
                request.AddParameter("application/json", Serialize(body), ParameterType.RequestBody);
            return request;
        }

        /// <summary>
        /// Sends a request and returns the response with its data; a method returning Stream downloads
        /// a file (see Download). returnType overrides T for the JSON (projections).
        /// </summary>
        public ApiResponse<T> Execute<T>(string methodName, IRestRequest request, ExceptionFactory exceptionFactory,
            Type returnType = null)
        {
            var download = typeof(T) == typeof(Stream) ? new Download(this, request) : null;
            RestClient.UserAgent = Configuration.UserAgent;
            var response = RestClient.Execute(request);
            return Finish<T>(methodName, response, download, exceptionFactory, returnType);
        }

        /// <summary>
        /// Sends a request asynchronously (see Execute).
        /// </summary>
        public async Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            ExceptionFactory exceptionFactory, CancellationToken cancellationToken, Type returnType = null)
        {
            var download = typeof(T) == typeof(Stream) ? new Download(this, request) : null;
            RestClient.UserAgent = Configuration.UserAgent;
            var response = await RestClient.ExecuteAsync(request, cancellationToken).ConfigureAwait(false);
            return Finish<T>(methodName, response, download, exceptionFactory, returnType);
        }

        private ApiResponse<T> Finish<T>(string methodName, IRestResponse response, Download download,
            ExceptionFactory exceptionFactory, Type returnType)
        {
            if (download?.ErrorContent != null) response.Content = download.ErrorContent;
            saveCookiesToFile();

            Exception exception = exceptionFactory?.Invoke(methodName, response);
            if (exception != null) throw exception;
            if (download?.Error != null) throw download.Error;

            var headers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var header in response.Headers.Where(h => h.Name != null))
                headers[header.Name] = Convert.ToString(header.Value);

            object data = download != null ? download.Store() : Deserialize(response.Content, returnType ?? typeof(T));
            return new ApiResponse<T>((int) response.StatusCode, headers, (T) data);
        }

        /// <summary>
        /// Turns a value into the text of a path or query parameter (dates as ISO 8601, booleans in
        /// lower case, enums by their API name).
        /// </summary>
        public static string ParameterToString(object value)
        {
            if (value is DateTime dateTime) return dateTime.ToString("o", CultureInfo.InvariantCulture);
            if (value is DateTimeOffset offset) return offset.ToString("o", CultureInfo.InvariantCulture);
            if (value is bool flag) return flag ? "true" : "false";
            if (value is Enum) return EnumUtils.getEnumName(value);
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Serialize an object into JSON string.
        /// </summary>
        public string Serialize(object obj)
        {
            return JsonConvert.SerializeObject(obj, serializerSettings);
        }

        /// <summary>
        /// Deserialize the JSON string into a proper object. An empty body gives the type's default;
        /// an object type is chosen by the body's objectType (see MappingUtils).
        /// </summary>
        public object Deserialize(string content, Type type)
        {
            if (string.IsNullOrWhiteSpace(content))
                return type.IsValueType ? Activator.CreateInstance(type) : null;
            if (type == typeof(string) && !content.TrimStart().StartsWith("\""))
                return content;
            if (type == typeof(object) && content.TrimStart().StartsWith("{"))
                return MappingUtils.parseJson(content, type, serializerSettings);
            return JsonConvert.DeserializeObject(content, type, serializerSettings);
        }

        /// <summary>
        /// Converts a DTO into another DTO type through its JSON, e.g. CustomerWithFarmsDTO into
        /// CustomerDTO, or a summary read as Object into VRTLimeSummaryDTO.
        /// </summary>
        public TTarget specifyType<TTarget, TSource>(TSource value)
        {
            if (value == null) return default(TTarget);
            if (value is TTarget target) return target;
            return JsonConvert.DeserializeObject<TTarget>(Serialize(value), serializerSettings);
        }

        /// <summary>
        /// The model type a projection name such as "com....appuser.AppUserWithMoreDetailDTO" stands for,
        /// or Object when the model has no such type.
        /// </summary>
        public static Type ProjectionType(string projection)
        {
            if (string.IsNullOrEmpty(projection)) return typeof(object);
            var name = projection.Substring(projection.LastIndexOf('.') + 1);
            return Type.GetType("Alriria.BlackBoxAPI.Client.Model." + name) ?? typeof(object);
        }

        #endregion

        #region Cookies

        /// <summary>
        /// The server part of the cookie file names, e.g. "localhost8080" for http://localhost:8080.
        /// </summary>
        private string CookieServerName
        {
            get
            {
                return Configuration.BasePath.Replace("/", "").Replace(".", "_").Replace("http", "")
                    .Replace("https", "").Replace(":", "");
            }
        }

        /// <summary>
        /// The file the session cookies of the current server are kept in:
        /// %APPDATA%\Alriria\userCookies{server}.txt.
        /// </summary>
        public string CookieFilePath
        {
            get { return Path.Combine(FileUtils.getAlririaDirectory(), "userCookies" + CookieServerName + ".txt"); }
        }

        /// <summary>
        /// The previous session's cookie file, kept when another session replaces it.
        /// </summary>
        public string BackupCookieFilePath
        {
            get { return Path.Combine(FileUtils.getAlririaDirectory(), "backup_userCookies" + CookieServerName + ".txt"); }
        }

        /// <summary>
        /// Reads the cookies of the cookie file: one per line, name, value, path and expiry ticks
        /// separated by tabs. Lines that do not read are skipped.
        /// </summary>
        public List<Cookie> readCookiesFromFile()
        {
            var cookies = new List<Cookie>();
            if (!File.Exists(CookieFilePath)) return cookies;

            foreach (var line in File.ReadAllLines(CookieFilePath))
            {
                var parts = line.Split('\t');
                if (parts.Length < 3 || parts[0].Length == 0) continue;
                try
                {
                    var cookie = new Cookie(parts[0], parts[1], parts[2]);
                    long ticks;
                    if (parts.Length > 3 && long.TryParse(parts[3], out ticks) && ticks > 0)
                        cookie.Expires = new DateTime(ticks, DateTimeKind.Utc).ToLocalTime();
                    if (!cookie.Expired) cookies.Add(cookie);
                }
                catch (CookieException)
                {
                }
            }
            return cookies;
        }

        /// <summary>
        /// Writes the current cookies of the server to the cookie file when they changed. When they
        /// replace another session's cookies, the old file is kept as the backup file first.
        /// </summary>
        public void saveCookiesToFile()
        {
            if (!Configuration.FileBasedCookieStorage || RestClient.CookieContainer == null) return;

            var cookies = RestClient.CookieContainer.GetCookies(new Uri(Configuration.BasePath)).Cast<Cookie>()
                .Where(cookie => !cookie.Expired).ToList();
            var text = string.Join(Environment.NewLine, cookies.Select(cookie => string.Join("\t", cookie.Name,
                cookie.Value, cookie.Path, cookie.Expires == DateTime.MinValue ? 0 : cookie.Expires.ToUniversalTime().Ticks)));
            if (text == lastSavedCookies) return;

            Directory.CreateDirectory(FileUtils.getAlririaDirectory());
            var oldSession = SessionOf(readCookiesFromFile());
            var newSession = SessionOf(cookies);
            if (oldSession.Length > 0 && newSession.Length > 0 && oldSession != newSession)
                File.Copy(CookieFilePath, BackupCookieFilePath, true);

            File.WriteAllText(CookieFilePath, text);
            lastSavedCookies = text;
        }

        private static string SessionOf(IEnumerable<Cookie> cookies)
        {
            return string.Join(";", cookies.Select(cookie => cookie.Name + "=" + cookie.Value).OrderBy(s => s));
        }

        #endregion

        #region Downloads

        /// <summary>
        /// A file download: the response body is saved through FileUtils.saveIncomingFileToTemp (MD5
        /// checked against the digest header, a zip unpacked and each entry checked), then each file
        /// is moved to fileStorageLocation\{base name}\{file name}.
        /// </summary>
        private class Download
        {
            private readonly ApiClient apiClient;
            private string fileName;

            public string ErrorContent;
            public Exception Error;

            public Download(ApiClient apiClient, IRestRequest request)
            {
                this.apiClient = apiClient;
                request.AdvancedResponseWriter = Write;
            }

            private void Write(Stream stream, IHttpResponse response)
            {
                int status = (int) response.StatusCode;
                if (status < 200 || status >= 300)
                {
                    using (var reader = new StreamReader(stream)) ErrorContent = reader.ReadToEnd();
                    return;
                }
                try
                {
                    fileName = Path.GetFileName(response.Headers.First(header => header.Name.Equals("content-disposition", StringComparison.OrdinalIgnoreCase))
                        .Value.Split(';').First(part => part.Contains(" filename="))
                        .Replace("filename=", "").Replace("\"", "").Trim());
                    FileUtils.saveIncomingFileToTemp(stream, response, apiClient);
                }
                catch (Exception e)
                {
                    Error = e;
                }
            }

            /// <summary>
            /// Moves the saved file (or a zip's entries) into the storage folder and returns the
            /// downloaded content.
            /// </summary>
            public Stream Store()
            {
                if (fileName == null) return null;
                string dir = apiClient.Configuration.TempFolderPath + COMPANY_NAME;
                string file = Path.Combine(dir, fileName);
                var content = new MemoryStream(File.ReadAllBytes(file));

                if (Path.GetExtension(file).Equals(".zip"))
                {
                    List<string> entries;
                    using (var zip = ZipFile.Read(file))
                        entries = zip.Entries.Where(entry => !entry.IsDirectory).Select(entry => entry.FileName).ToList();
                    entries.ForEach(entry => MoveToStorage(Path.Combine(dir, entry)));
                    File.Delete(file);
                }
                else
                {
                    MoveToStorage(file);
                }
                return content;
            }

            private void MoveToStorage(string file)
            {
                string folder = Path.Combine(apiClient.fileStorageLocation, Path.GetFileNameWithoutExtension(file));
                Directory.CreateDirectory(folder);
                string destination = Path.Combine(folder, Path.GetFileName(file));
                if (File.Exists(destination)) File.Delete(destination);
                File.Move(file, destination);
            }
        }

        #endregion

        /// <summary>
        /// Reads a value declared Object as the model type its objectType names (MappingUtils); other
        /// JSON stays as it is.
        /// </summary>
        private class ObjectTypeConverter : MappingUtils.RawObjectConverter
        {
            public override object ReadJson(JsonReader reader, Type targetType, object existingValue,
                JsonSerializer serializer)
            {
                var token = JToken.Load(reader);
                if (token is JObject json && json["objectType"] != null)
                {
                    var typed = base.ReadJson(token.CreateReader(), targetType, existingValue, serializer);
                    if (typed != null) return typed;
                }
                return token is JValue value ? value.Value : token;
            }

            public override bool CanWrite
            {
                get { return false; }
            }
        }
    }

    /// <summary>
    /// Helpers the Api classes use to add path, query, header and file parameters to a request.
    /// </summary>
    public static class RequestExtensions
    {
        /// <summary>
        /// Sets the value of a {name} segment of the path.
        /// </summary>
        public static IRestRequest Path(this IRestRequest request, string name, object value)
        {
            if (value == null) throw new ApiException(400, "Missing required parameter '" + name + "'");
            return request.AddUrlSegment(name, ApiClient.ParameterToString(value));
        }

        /// <summary>
        /// Adds a query parameter; null is left out, a list gives one parameter per item and an
        /// object (e.g. Pageable) one parameter per JSON property.
        /// </summary>
        public static IRestRequest Query(this IRestRequest request, string name, object value)
        {
            if (value == null) return request;
            if (value is IEnumerable list && !(value is string))
            {
                foreach (var item in list) request.Query(name, item);
                return request;
            }
            if (Type.GetTypeCode(value.GetType()) == TypeCode.Object && !(value is DateTimeOffset))
            {
                foreach (var property in JObject.FromObject(value).Properties())
                {
                    var item = property.Value;
                    request.Query(property.Name,
                        item is JArray array ? (object) array.Select(x => ((JValue) x).Value).ToList() : (item as JValue)?.Value);
                }
                return request;
            }
            return request.AddQueryParameter(name, ApiClient.ParameterToString(value));
        }

        /// <summary>
        /// Adds a header unless the value is null.
        /// </summary>
        public static IRestRequest Header(this IRestRequest request, string name, string value)
        {
            return value == null ? request : request.AddHeader(name, value);
        }

        /// <summary>
        /// Adds a file as a multipart part, named after the file the stream reads.
        /// </summary>
        public static IRestRequest File(this IRestRequest request, string name, Stream file)
        {
            if (file == null) throw new ApiException(400, "Missing required parameter '" + name + "'");
            var bytes = new MemoryStream();
            file.CopyTo(bytes);
            var fileName = file is FileStream fileStream ? System.IO.Path.GetFileName(fileStream.Name) : name;
            request.AlwaysMultipartFormData = true;
            return request.AddFile(name, bytes.ToArray(), fileName, "application/octet-stream");
        }
    }
}
