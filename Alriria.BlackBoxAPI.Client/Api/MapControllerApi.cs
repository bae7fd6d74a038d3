/*
 * Wraps the map endpoints of a REST service behind typed methods, each turning identifiers and
 * DTOs into one HTTP request and returning the decoded result. Each endpoint has a private builder
 * that fixes its verb, path template and parameters, and four public forms share it: a synchronous
 * call returning the data, a synchronous call returning the whole ApiResponse, and the same two as
 * tasks. Requests are created and sent through Configuration.ApiClient, read at call time,
 * together with this instance's ExceptionFactory, so replacing either property changes every later
 * call. No other state is kept between calls.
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
    public partial class MapControllerApi : IMapControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="MapControllerApi"/> class on the default configuration.
        /// </summary>
        public MapControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="MapControllerApi"/> class with its own base path.
        /// </summary>
        public MapControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="MapControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public MapControllerApi(Configuration configuration)
        {
            // A null argument, including the one passed by the parameterless constructor, falls
            // back to the shared Configuration.Default, so such instances share client settings
            // with other users of that default; the string constructor instead gets a new
            // Configuration holding only its base path.
            Configuration = configuration ?? Configuration.Default;
            // The exception hook is a per-instance property; every Execute and ExecuteAsync below
            // passes ExceptionFactory as it stands at that moment, so assigning it later changes
            // how errors are built for this instance's later calls.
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
            // Reads the address from the RestClient inside the ApiClient, not from a base path
            // property, so it reports what the client in use holds; it throws if Configuration,
            // its ApiClient, the RestClient or its BaseUrl is null.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Request creation funnels through here so every endpoint uses the ApiClient of the
        /// current Configuration; body stays null for endpoints that send no object, such as the
        /// GET calls and the move and upload calls.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Synchronous send shared by every WithHttpInfo method; methodName is the endpoint's name
        /// as a literal, and the same literal is passed by all four forms of an endpoint, together
        /// with the ExceptionFactory.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Asynchronous counterpart of Execute; the cancellation token is passed through unchanged
        /// and nothing here checks it before the request is handed over.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Builds a POST to the maps of one field with newMap as body, teamId and fieldId filling
        /// the two path placeholders. A new request is built on each call, so the four AddMap forms
        /// never share or reuse one.
        /// </summary>
        private IRestRequest AddMapRequest(long teamId, long fieldId, NewMapDTO newMap)
            => NewRequest(Method.POST, "/api/teams/{teamId}/fields/{fieldId}/maps", newMap)
                .Path("teamId", teamId).Path("fieldId", fieldId);
        /// <summary>
        /// Data-only form: goes through AddMapWithHttpInfo and keeps only the decoded MapDTO,
        /// dropping status code and headers.
        /// </summary>
        public MapDTO AddMap(long teamId, long fieldId, NewMapDTO newMap)
            => AddMapWithHttpInfo(teamId, fieldId, newMap).Data;
        public ApiResponse<MapDTO> AddMapWithHttpInfo(long teamId, long fieldId, NewMapDTO newMap)
            => Execute<MapDTO>("AddMap", AddMapRequest(teamId, fieldId, newMap));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation that reads Data run without the caller's
        /// synchronization context, so a caller blocking on this task from a UI or request context
        /// does not deadlock waiting for that context.
        /// </summary>
        public async Task<MapDTO> AddMapAsync(long teamId, long fieldId, NewMapDTO newMap, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<MapDTO>("AddMap", AddMapRequest(teamId, fieldId, newMap), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Not marked async: the task from ExecuteAsync is returned as is, so an exception thrown
        /// while building the request surfaces at the call itself, whereas in AddMapAsync it would
        /// be stored in the returned task. Every WithHttpInfoAsync method here behaves the same
        /// way.
        /// </summary>
        public Task<ApiResponse<MapDTO>> AddMapWithHttpInfoAsync(long teamId, long fieldId, NewMapDTO newMap, CancellationToken cancellationToken = default)
            => ExecuteAsync<MapDTO>("AddMap", AddMapRequest(teamId, fieldId, newMap), cancellationToken);

        /// <summary>
        /// POSTs a MapFileCheckDTO to the files/check path of one map and reads a bool back; the
        /// check data travels as the request body even though nothing is created.
        /// </summary>
        private IRestRequest CheckHasLatestFilesRequest(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/maps/{mapId}/files/check", mapFileCheckDTO)
                .Path("teamId", teamId).Path("mapId", mapId);
        public bool CheckHasLatestFiles(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO)
            => CheckHasLatestFilesWithHttpInfo(teamId, mapId, mapFileCheckDTO).Data;
        public ApiResponse<bool> CheckHasLatestFilesWithHttpInfo(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO)
            => Execute<bool>("CheckHasLatestFiles", CheckHasLatestFilesRequest(teamId, mapId, mapFileCheckDTO));
        public async Task<bool> CheckHasLatestFilesAsync(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("CheckHasLatestFiles", CheckHasLatestFilesRequest(teamId, mapId, mapFileCheckDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> CheckHasLatestFilesWithHttpInfoAsync(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("CheckHasLatestFiles", CheckHasLatestFilesRequest(teamId, mapId, mapFileCheckDTO), cancellationToken);

        private IRestRequest DeleteMapRequest(long teamId, long mapId, DeleteMapDTO deleteMapDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/maps/{mapId}", deleteMapDTO)
                .Path("teamId", teamId).Path("mapId", mapId);
        /// <summary>
        /// Returns the long found in the response's Data rather than a MapDTO.
        /// </summary>
        public long DeleteMap(long teamId, long mapId, DeleteMapDTO deleteMapDTO)
            => DeleteMapWithHttpInfo(teamId, mapId, deleteMapDTO).Data;
        public ApiResponse<long> DeleteMapWithHttpInfo(long teamId, long mapId, DeleteMapDTO deleteMapDTO)
            => Execute<long>("DeleteMap", DeleteMapRequest(teamId, mapId, deleteMapDTO));
        public async Task<long> DeleteMapAsync(long teamId, long mapId, DeleteMapDTO deleteMapDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteMap", DeleteMapRequest(teamId, mapId, deleteMapDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteMapWithHttpInfoAsync(long teamId, long mapId, DeleteMapDTO deleteMapDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteMap", DeleteMapRequest(teamId, mapId, deleteMapDTO), cancellationToken);

        /// <summary>
        /// Sends the same DeleteMapDTO as DeleteMap, but as a POST to the delete-check path, and
        /// reads a bool back instead of issuing the DELETE; the two endpoints differ only in verb,
        /// path suffix and result type.
        /// </summary>
        private IRestRequest DeleteMapCheckRequest(long teamId, long mapId, DeleteMapDTO deleteMapDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/maps/{mapId}/delete-check", deleteMapDTO)
                .Path("teamId", teamId).Path("mapId", mapId);
        public bool DeleteMapCheck(long teamId, long mapId, DeleteMapDTO deleteMapDTO)
            => DeleteMapCheckWithHttpInfo(teamId, mapId, deleteMapDTO).Data;
        public ApiResponse<bool> DeleteMapCheckWithHttpInfo(long teamId, long mapId, DeleteMapDTO deleteMapDTO)
            => Execute<bool>("DeleteMapCheck", DeleteMapCheckRequest(teamId, mapId, deleteMapDTO));
        public async Task<bool> DeleteMapCheckAsync(long teamId, long mapId, DeleteMapDTO deleteMapDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("DeleteMapCheck", DeleteMapCheckRequest(teamId, mapId, deleteMapDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> DeleteMapCheckWithHttpInfoAsync(long teamId, long mapId, DeleteMapDTO deleteMapDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("DeleteMapCheck", DeleteMapCheckRequest(teamId, mapId, deleteMapDTO), cancellationToken);

        /// <summary>
        /// DELETE on the files collection of one map with a DeleteMapDataDTO body; unlike DeleteMap
        /// it answers with a MapDTO.
        /// </summary>
        private IRestRequest DeleteMapDataRequest(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/maps/{mapId}/files", deleteMapDataDTO)
                .Path("teamId", teamId).Path("mapId", mapId);
        public MapDTO DeleteMapData(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO)
            => DeleteMapDataWithHttpInfo(teamId, mapId, deleteMapDataDTO).Data;
        public ApiResponse<MapDTO> DeleteMapDataWithHttpInfo(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO)
            => Execute<MapDTO>("DeleteMapData", DeleteMapDataRequest(teamId, mapId, deleteMapDataDTO));
        public async Task<MapDTO> DeleteMapDataAsync(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<MapDTO>("DeleteMapData", DeleteMapDataRequest(teamId, mapId, deleteMapDataDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<MapDTO>> DeleteMapDataWithHttpInfoAsync(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<MapDTO>("DeleteMapData", DeleteMapDataRequest(teamId, mapId, deleteMapDataDTO), cancellationToken);

        /// <summary>
        /// Three path placeholders, team, map and file: for teamId 1, mapId 2 and mapFileId 3 the
        /// path becomes /api/teams/1/maps/2/files/3; no body is sent.
        /// </summary>
        private IRestRequest DownloadMapDataRequest(long teamId, long mapId, long mapFileId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/maps/{mapId}/files/{mapFileId}")
                .Path("teamId", teamId).Path("mapId", mapId).Path("mapFileId", mapFileId);
        /// <summary>
        /// Typed through Execute&lt;System.IO.Stream&gt;, so the caller receives the file content
        /// as a stream rather than a DTO.
        /// </summary>
        public System.IO.Stream DownloadMapData(long teamId, long mapId, long mapFileId)
            => DownloadMapDataWithHttpInfo(teamId, mapId, mapFileId).Data;
        public ApiResponse<System.IO.Stream> DownloadMapDataWithHttpInfo(long teamId, long mapId, long mapFileId)
            => Execute<System.IO.Stream>("DownloadMapData", DownloadMapDataRequest(teamId, mapId, mapFileId));
        public async Task<System.IO.Stream> DownloadMapDataAsync(long teamId, long mapId, long mapFileId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<System.IO.Stream>("DownloadMapData", DownloadMapDataRequest(teamId, mapId, mapFileId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<System.IO.Stream>> DownloadMapDataWithHttpInfoAsync(long teamId, long mapId, long mapFileId, CancellationToken cancellationToken = default)
            => ExecuteAsync<System.IO.Stream>("DownloadMapData", DownloadMapDataRequest(teamId, mapId, mapFileId), cancellationToken);

        /// <summary>
        /// Unlike the single-file download, map ids go into the query under mapId as a list, so one
        /// request can cover several maps; fileExtension is optional and defaults to null, and
        /// teamId is the only path value.
        /// </summary>
        private IRestRequest DownloadMapDataAsZipRequest(long teamId, List<long> mapId, List<string> fileExtension = null)
            => NewRequest(Method.GET, "/api/teams/{teamId}/maps/files/zip")
                .Path("teamId", teamId).Query("mapId", mapId).Query("fileExtension", fileExtension);
        public System.IO.Stream DownloadMapDataAsZip(long teamId, List<long> mapId, List<string> fileExtension = null)
            => DownloadMapDataAsZipWithHttpInfo(teamId, mapId, fileExtension).Data;
        public ApiResponse<System.IO.Stream> DownloadMapDataAsZipWithHttpInfo(long teamId, List<long> mapId, List<string> fileExtension = null)
            => Execute<System.IO.Stream>("DownloadMapDataAsZip", DownloadMapDataAsZipRequest(teamId, mapId, fileExtension));
        public async Task<System.IO.Stream> DownloadMapDataAsZipAsync(long teamId, List<long> mapId, List<string> fileExtension = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<System.IO.Stream>("DownloadMapDataAsZip", DownloadMapDataAsZipRequest(teamId, mapId, fileExtension), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<System.IO.Stream>> DownloadMapDataAsZipWithHttpInfoAsync(long teamId, List<long> mapId, List<string> fileExtension = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<System.IO.Stream>("DownloadMapDataAsZip", DownloadMapDataAsZipRequest(teamId, mapId, fileExtension), cancellationToken);

        /// <summary>
        /// Plain read of one map by team and map id; the sync, async and HttpInfo forms below
        /// differ only in how this same request is sent and which part of the response they return.
        /// </summary>
        private IRestRequest GetMapByIdRequest(long teamId, long mapId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/maps/{mapId}")
                .Path("teamId", teamId).Path("mapId", mapId);
        public MapDTO GetMapById(long teamId, long mapId)
            => GetMapByIdWithHttpInfo(teamId, mapId).Data;
        public ApiResponse<MapDTO> GetMapByIdWithHttpInfo(long teamId, long mapId)
            => Execute<MapDTO>("GetMapById", GetMapByIdRequest(teamId, mapId));
        public async Task<MapDTO> GetMapByIdAsync(long teamId, long mapId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<MapDTO>("GetMapById", GetMapByIdRequest(teamId, mapId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<MapDTO>> GetMapByIdWithHttpInfoAsync(long teamId, long mapId, CancellationToken cancellationToken = default)
            => ExecuteAsync<MapDTO>("GetMapById", GetMapByIdRequest(teamId, mapId), cancellationToken);

        /// <summary>
        /// Lists maps of a farm; mapType is an optional list of strings added to the query, left
        /// null when the caller gives no filter.
        /// </summary>
        private IRestRequest GetMapsByFarmIdRequest(long teamId, long farmId, List<string> mapType = null)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}/maps")
                .Path("teamId", teamId).Path("farmId", farmId).Query("mapType", mapType);
        public List<MapDTO> GetMapsByFarmId(long teamId, long farmId, List<string> mapType = null)
            => GetMapsByFarmIdWithHttpInfo(teamId, farmId, mapType).Data;
        public ApiResponse<List<MapDTO>> GetMapsByFarmIdWithHttpInfo(long teamId, long farmId, List<string> mapType = null)
            => Execute<List<MapDTO>>("GetMapsByFarmId", GetMapsByFarmIdRequest(teamId, farmId, mapType));
        public async Task<List<MapDTO>> GetMapsByFarmIdAsync(long teamId, long farmId, List<string> mapType = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<MapDTO>>("GetMapsByFarmId", GetMapsByFarmIdRequest(teamId, farmId, mapType), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<MapDTO>>> GetMapsByFarmIdWithHttpInfoAsync(long teamId, long farmId, List<string> mapType = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<MapDTO>>("GetMapsByFarmId", GetMapsByFarmIdRequest(teamId, farmId, mapType), cancellationToken);

        /// <summary>
        /// Same shape as the farm listing but under a field path; keep the two in step when
        /// changing the mapType filter.
        /// </summary>
        private IRestRequest GetMapsByFieldIdRequest(long teamId, long fieldId, List<string> mapType = null)
            => NewRequest(Method.GET, "/api/teams/{teamId}/fields/{fieldId}/maps")
                .Path("teamId", teamId).Path("fieldId", fieldId).Query("mapType", mapType);
        public List<MapDTO> GetMapsByFieldId(long teamId, long fieldId, List<string> mapType = null)
            => GetMapsByFieldIdWithHttpInfo(teamId, fieldId, mapType).Data;
        public ApiResponse<List<MapDTO>> GetMapsByFieldIdWithHttpInfo(long teamId, long fieldId, List<string> mapType = null)
            => Execute<List<MapDTO>>("GetMapsByFieldId", GetMapsByFieldIdRequest(teamId, fieldId, mapType));
        public async Task<List<MapDTO>> GetMapsByFieldIdAsync(long teamId, long fieldId, List<string> mapType = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<MapDTO>>("GetMapsByFieldId", GetMapsByFieldIdRequest(teamId, fieldId, mapType), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<MapDTO>>> GetMapsByFieldIdWithHttpInfoAsync(long teamId, long fieldId, List<string> mapType = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<MapDTO>>("GetMapsByFieldId", GetMapsByFieldIdRequest(teamId, fieldId, mapType), cancellationToken);

        /// <summary>
        /// PUT with no body: the target field is in the path and the maps to move travel as the
        /// mapId query list, so the query grows with the number of ids.
        /// </summary>
        private IRestRequest MoveMapsToFieldRequest(long teamId, long fieldId, List<long> mapId)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/maps/move")
                .Path("teamId", teamId).Path("fieldId", fieldId).Query("mapId", mapId);
        public bool MoveMapsToField(long teamId, long fieldId, List<long> mapId)
            => MoveMapsToFieldWithHttpInfo(teamId, fieldId, mapId).Data;
        public ApiResponse<bool> MoveMapsToFieldWithHttpInfo(long teamId, long fieldId, List<long> mapId)
            => Execute<bool>("MoveMapsToField", MoveMapsToFieldRequest(teamId, fieldId, mapId));
        public async Task<bool> MoveMapsToFieldAsync(long teamId, long fieldId, List<long> mapId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("MoveMapsToField", MoveMapsToFieldRequest(teamId, fieldId, mapId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> MoveMapsToFieldWithHttpInfoAsync(long teamId, long fieldId, List<long> mapId, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("MoveMapsToField", MoveMapsToFieldRequest(teamId, fieldId, mapId), cancellationToken);

        /// <summary>
        /// PUT of an UpdateMapDTO to the same path GetMapById reads, returning a MapDTO.
        /// </summary>
        private IRestRequest UpdateMapRequest(long teamId, long mapId, UpdateMapDTO updateMapDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/maps/{mapId}", updateMapDTO)
                .Path("teamId", teamId).Path("mapId", mapId);
        public MapDTO UpdateMap(long teamId, long mapId, UpdateMapDTO updateMapDTO)
            => UpdateMapWithHttpInfo(teamId, mapId, updateMapDTO).Data;
        public ApiResponse<MapDTO> UpdateMapWithHttpInfo(long teamId, long mapId, UpdateMapDTO updateMapDTO)
            => Execute<MapDTO>("UpdateMap", UpdateMapRequest(teamId, mapId, updateMapDTO));
        public async Task<MapDTO> UpdateMapAsync(long teamId, long mapId, UpdateMapDTO updateMapDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<MapDTO>("UpdateMap", UpdateMapRequest(teamId, mapId, updateMapDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<MapDTO>> UpdateMapWithHttpInfoAsync(long teamId, long mapId, UpdateMapDTO updateMapDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<MapDTO>("UpdateMap", UpdateMapRequest(teamId, mapId, updateMapDTO), cancellationToken);

        /// <summary>
        /// No body object is sent: digest is added as a request header and the stream as a file
        /// part named file; the stream is attached when the request is built, before any send.
        /// </summary>
        private IRestRequest UploadMapDataRequest(long teamId, long mapId, string digest, System.IO.Stream file)
            => NewRequest(Method.POST, "/api/teams/{teamId}/maps/{mapId}/files")
                .Path("teamId", teamId).Path("mapId", mapId).Header("digest", digest).File("file", file);
        /// <summary>
        /// The caller supplies both the stream and its digest; nothing here computes the digest or
        /// checks it against the stream.
        /// </summary>
        public MapDTO UploadMapData(long teamId, long mapId, string digest, System.IO.Stream file)
            => UploadMapDataWithHttpInfo(teamId, mapId, digest, file).Data;
        public ApiResponse<MapDTO> UploadMapDataWithHttpInfo(long teamId, long mapId, string digest, System.IO.Stream file)
            => Execute<MapDTO>("UploadMapData", UploadMapDataRequest(teamId, mapId, digest, file));
        public async Task<MapDTO> UploadMapDataAsync(long teamId, long mapId, string digest, System.IO.Stream file, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<MapDTO>("UploadMapData", UploadMapDataRequest(teamId, mapId, digest, file), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<MapDTO>> UploadMapDataWithHttpInfoAsync(long teamId, long mapId, string digest, System.IO.Stream file, CancellationToken cancellationToken = default)
            => ExecuteAsync<MapDTO>("UploadMapData", UploadMapDataRequest(teamId, mapId, digest, file), cancellationToken);
    }
}
