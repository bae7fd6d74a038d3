using System.Collections.Generic;
using System.Threading.Tasks;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IMapControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// addMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="newMapDTO"></param>
        /// <returns>MapDTO</returns>
        MapDTO AddMap(long teamId, long fieldId, NewMapDTO newMapDTO);

        /// <summary>
        /// addMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="newMapDTO"></param>
        /// <returns>ApiResponse of MapDTO</returns>
        ApiResponse<MapDTO> AddMapWithHttpInfo(long teamId, long fieldId, NewMapDTO newMapDTO);
        /// <summary>
        /// checkHasLatestFiles
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="mapFileCheckDTO"></param>
        /// <returns>bool</returns>
        bool CheckHasLatestFiles(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO);

        /// <summary>
        /// checkHasLatestFiles
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="mapFileCheckDTO"></param>
        /// <returns>ApiResponse of bool</returns>
        ApiResponse<bool> CheckHasLatestFilesWithHttpInfo(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO);
        /// <summary>
        /// deleteMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDTO"></param>
        /// <returns>long</returns>
        long DeleteMap(long teamId, long mapId, DeleteMapDTO deleteMapDTO);

        /// <summary>
        /// deleteMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDTO"></param>
        /// <returns>ApiResponse of long</returns>
        ApiResponse<long> DeleteMapWithHttpInfo(long teamId, long mapId, DeleteMapDTO deleteMapDTO);
        /// <summary>
        /// deleteMapCheck
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDTO"></param>
        /// <returns>bool</returns>
        bool DeleteMapCheck(long teamId, long mapId, DeleteMapDTO deleteMapDTO);

        /// <summary>
        /// deleteMapCheck
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDTO"></param>
        /// <returns>ApiResponse of bool</returns>
        ApiResponse<bool> DeleteMapCheckWithHttpInfo(long teamId, long mapId, DeleteMapDTO deleteMapDTO);
        /// <summary>
        /// deleteMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDataDTO"></param>
        /// <returns>MapDTO</returns>
        MapDTO DeleteMapData(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO);

        /// <summary>
        /// deleteMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDataDTO"></param>
        /// <returns>ApiResponse of MapDTO</returns>
        ApiResponse<MapDTO> DeleteMapDataWithHttpInfo(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO);
        /// <summary>
        /// downloadMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="mapFileId"></param>
        /// <returns>System.IO.Stream</returns>
        System.IO.Stream DownloadMapData(long teamId, long mapId, long mapFileId);

        /// <summary>
        /// downloadMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="mapFileId"></param>
        /// <returns>ApiResponse of System.IO.Stream</returns>
        ApiResponse<System.IO.Stream> DownloadMapDataWithHttpInfo(long teamId, long mapId, long mapFileId);
        /// <summary>
        /// downloadMapDataAsZip
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="fileExtension"> (optional)</param>
        /// <returns>System.IO.Stream</returns>
        System.IO.Stream DownloadMapDataAsZip(long teamId, List<long> mapId, List<string> fileExtension = null);

        /// <summary>
        /// downloadMapDataAsZip
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="fileExtension"> (optional)</param>
        /// <returns>ApiResponse of System.IO.Stream</returns>
        ApiResponse<System.IO.Stream> DownloadMapDataAsZipWithHttpInfo(long teamId, List<long> mapId, List<string> fileExtension = null);
        /// <summary>
        /// getMapById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <returns>MapDTO</returns>
        MapDTO GetMapById(long teamId, long mapId);

        /// <summary>
        /// getMapById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <returns>ApiResponse of MapDTO</returns>
        ApiResponse<MapDTO> GetMapByIdWithHttpInfo(long teamId, long mapId);
        /// <summary>
        /// getMapsByFarmId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="mapType"> (optional, default to null)</param>
        /// <returns>List&lt;MapDTO&gt;</returns>
        List<MapDTO> GetMapsByFarmId(long teamId, long farmId, List<string> mapType = null);

        /// <summary>
        /// getMapsByFarmId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="mapType"> (optional, default to null)</param>
        /// <returns>ApiResponse of List&lt;MapDTO&gt;</returns>
        ApiResponse<List<MapDTO>> GetMapsByFarmIdWithHttpInfo(long teamId, long farmId, List<string> mapType = null);
        /// <summary>
        /// getMapsByFieldId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="mapType"> (optional, default to null)</param>
        /// <returns>List&lt;MapDTO&gt;</returns>
        List<MapDTO> GetMapsByFieldId(long teamId, long fieldId, List<string> mapType = null);

        /// <summary>
        /// getMapsByFieldId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="mapType"> (optional, default to null)</param>
        /// <returns>ApiResponse of List&lt;MapDTO&gt;</returns>
        ApiResponse<List<MapDTO>> GetMapsByFieldIdWithHttpInfo(long teamId, long fieldId, List<string> mapType = null);
        /// <summary>
        /// moveMapsToField
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="mapId"></param>
        /// <returns>bool</returns>
        bool MoveMapsToField(long teamId, long fieldId, List<long> mapId);

        /// <summary>
        /// moveMapsToField
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="mapId"></param>
        /// <returns>ApiResponse of bool</returns>
        ApiResponse<bool> MoveMapsToFieldWithHttpInfo(long teamId, long fieldId, List<long> mapId);
        /// <summary>
        /// updateMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="updateMapDTO"></param>
        /// <returns>MapDTO</returns>
        MapDTO UpdateMap(long teamId, long mapId, UpdateMapDTO updateMapDTO);

        /// <summary>
        /// updateMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="updateMapDTO"></param>
        /// <returns>ApiResponse of MapDTO</returns>
        ApiResponse<MapDTO> UpdateMapWithHttpInfo(long teamId, long mapId, UpdateMapDTO updateMapDTO);
        /// <summary>
        /// uploadMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="digest"></param>
        /// <param name="file"></param>
        /// <returns>MapDTO</returns>
        MapDTO UploadMapData(long teamId, long mapId, string digest, System.IO.Stream file);

        /// <summary>
        /// uploadMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="digest"></param>
        /// <param name="file"></param>
        /// <returns>ApiResponse of MapDTO</returns>
        ApiResponse<MapDTO> UploadMapDataWithHttpInfo(long teamId, long mapId, string digest, System.IO.Stream file);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// addMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="newMapDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of MapDTO</returns>
        System.Threading.Tasks.Task<MapDTO> AddMapAsync(long teamId, long fieldId, NewMapDTO newMapDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// addMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="newMapDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (MapDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<MapDTO>> AddMapWithHttpInfoAsync(long teamId, long fieldId, NewMapDTO newMapDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// checkHasLatestFiles
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="mapFileCheckDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of bool</returns>
        System.Threading.Tasks.Task<bool> CheckHasLatestFilesAsync(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// checkHasLatestFiles
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="mapFileCheckDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (bool)</returns>
        System.Threading.Tasks.Task<ApiResponse<bool>> CheckHasLatestFilesWithHttpInfoAsync(long teamId, long mapId, MapFileCheckDTO mapFileCheckDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// deleteMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of long</returns>
        System.Threading.Tasks.Task<long> DeleteMapAsync(long teamId, long mapId, DeleteMapDTO deleteMapDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// deleteMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (long)</returns>
        System.Threading.Tasks.Task<ApiResponse<long>> DeleteMapWithHttpInfoAsync(long teamId, long mapId, DeleteMapDTO deleteMapDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// deleteMapCheck
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of bool</returns>
        System.Threading.Tasks.Task<bool> DeleteMapCheckAsync(long teamId, long mapId, DeleteMapDTO deleteMapDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// deleteMapCheck
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (bool)</returns>
        System.Threading.Tasks.Task<ApiResponse<bool>> DeleteMapCheckWithHttpInfoAsync(long teamId, long mapId, DeleteMapDTO deleteMapDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// deleteMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDataDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of MapDTO</returns>
        System.Threading.Tasks.Task<MapDTO> DeleteMapDataAsync(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// deleteMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="deleteMapDataDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (MapDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<MapDTO>> DeleteMapDataWithHttpInfoAsync(long teamId, long mapId, DeleteMapDataDTO deleteMapDataDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// downloadMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="mapFileId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of System.IO.Stream</returns>
        System.Threading.Tasks.Task<System.IO.Stream> DownloadMapDataAsync(long teamId, long mapId, long mapFileId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// downloadMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="mapFileId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (System.IO.Stream)</returns>
        System.Threading.Tasks.Task<ApiResponse<System.IO.Stream>> DownloadMapDataWithHttpInfoAsync(long teamId, long mapId, long mapFileId, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// downloadMapDataAsZip
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="fileExtension"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of System.IO.Stream</returns>
        System.Threading.Tasks.Task<System.IO.Stream> DownloadMapDataAsZipAsync(long teamId, List<long> mapId, List<string> fileExtension = null, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// downloadMapDataAsZip
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="fileExtension"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (System.IO.Stream)</returns>
        System.Threading.Tasks.Task<ApiResponse<System.IO.Stream>> DownloadMapDataAsZipWithHttpInfoAsync(long teamId, List<long> mapId, List<string> fileExtension = null, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getMapById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of MapDTO</returns>
        System.Threading.Tasks.Task<MapDTO> GetMapByIdAsync(long teamId, long mapId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getMapById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (MapDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<MapDTO>> GetMapByIdWithHttpInfoAsync(long teamId, long mapId, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getMapsByFarmId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="mapType"> (optional, default to null)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;MapDTO&gt;</returns>
        System.Threading.Tasks.Task<List<MapDTO>> GetMapsByFarmIdAsync(long teamId, long farmId, List<string> mapType = null, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getMapsByFarmId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="mapType"> (optional, default to null)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;MapDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<MapDTO>>> GetMapsByFarmIdWithHttpInfoAsync(long teamId, long farmId, List<string> mapType = null, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getMapsByFieldId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="mapType"> (optional, default to null)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;MapDTO&gt;</returns>
        System.Threading.Tasks.Task<List<MapDTO>> GetMapsByFieldIdAsync(long teamId, long fieldId, List<string> mapType = null, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getMapsByFieldId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="mapType"> (optional, default to null)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;MapDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<MapDTO>>> GetMapsByFieldIdWithHttpInfoAsync(long teamId, long fieldId, List<string> mapType = null, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// moveMapsToField
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="mapId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of bool</returns>
        System.Threading.Tasks.Task<bool> MoveMapsToFieldAsync(long teamId, long fieldId, List<long> mapId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// moveMapsToField
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="mapId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (bool)</returns>
        System.Threading.Tasks.Task<ApiResponse<bool>> MoveMapsToFieldWithHttpInfoAsync(long teamId, long fieldId, List<long> mapId, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// updateMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="updateMapDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of MapDTO</returns>
        System.Threading.Tasks.Task<MapDTO> UpdateMapAsync(long teamId, long mapId, UpdateMapDTO updateMapDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// updateMap
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="updateMapDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (MapDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<MapDTO>> UpdateMapWithHttpInfoAsync(long teamId, long mapId, UpdateMapDTO updateMapDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// uploadMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="digest"></param>
        /// <param name="file"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of MapDTO</returns>
        System.Threading.Tasks.Task<MapDTO> UploadMapDataAsync(long teamId, long mapId, string digest, System.IO.Stream file, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// uploadMapData
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="mapId"></param>
        /// <param name="digest"></param>
        /// <param name="file"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (MapDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<MapDTO>> UploadMapDataWithHttpInfoAsync(long teamId, long mapId, string digest, System.IO.Stream file, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
