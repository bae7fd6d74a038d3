using System.Collections.Generic;
using System.Linq;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IFieldControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// A new Field is added
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="newFieldDTO"></param>
        /// <returns>FieldDTO</returns>
        FieldDTO AddField(long teamId, long farmId, NewFieldDTO newFieldDTO);

        /// <summary>
        /// A new Field is added
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="newFieldDTO"></param>
        /// <returns>ApiResponse of FieldDTO</returns>
        ApiResponse<FieldDTO> AddFieldWithHttpInfo(long teamId, long farmId, NewFieldDTO newFieldDTO);
        /// <summary>
        /// Determines whether a field can be deleted.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="deleteFieldDTO"></param>
        /// <returns>bool</returns>
        bool CanDeleteField(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO);

        /// <summary>
        /// Determines whether a field can be deleted.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="deleteFieldDTO"></param>
        /// <returns>ApiResponse of bool</returns>
        ApiResponse<bool> CanDeleteFieldWithHttpInfo(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO);
        /// <summary>
        /// A field is deleted
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="deleteFieldDTO"></param>
        /// <returns>long</returns>
        long DeleteField(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO);

        /// <summary>
        /// A field is deleted
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="deleteFieldDTO"></param>
        /// <returns>ApiResponse of long</returns>
        ApiResponse<long> DeleteFieldWithHttpInfo(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO);
        /// <summary>
        /// A field is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="externalReferenceId"></param>
        /// <returns>FieldDTO</returns>
        FieldDTO GetFieldByExternalReferenceId(long teamId, string externalReferenceId);

        /// <summary>
        /// A field is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="externalReferenceId"></param>
        /// <returns>ApiResponse of FieldDTO</returns>
        ApiResponse<FieldDTO> GetFieldByExternalReferenceIdWithHttpInfo(long teamId, string externalReferenceId);
        /// <summary>
        /// A field is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <returns>FieldDTO</returns>
        FieldDTO GetFieldById(long teamId, long fieldId);

        /// <summary>
        /// A field is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <returns>ApiResponse of FieldDTO</returns>
        ApiResponse<FieldDTO> GetFieldByIdWithHttpInfo(long teamId, long fieldId);
        /// <summary>
        /// Returns a list of fields for a given team and list of reference ids.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="referenceId"></param>
        /// <param name="source"></param>
        /// <returns>List&lt;FieldDTO&gt;</returns>
        List<FieldDTO> GetFieldsByExternalIds(long teamId, List<string> referenceId, string source);

        /// <summary>
        /// Returns a list of fields for a given team and list of reference ids.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="referenceId"></param>
        /// <param name="source"></param>
        /// <returns>ApiResponse of List&lt;FieldDTO&gt;</returns>
        ApiResponse<List<FieldDTO>> GetFieldsByExternalIdsWithHttpInfo(long teamId, List<string> referenceId, string source);
        /// <summary>
        /// Returns a list of fields for a teamId and farmId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <returns>List&lt;FieldDTO&gt;</returns>
        List<FieldDTO> GetFieldsByFarmId(long teamId, long farmId);

        /// <summary>
        /// Returns a list of fields for a teamId and farmId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <returns>ApiResponse of List&lt;FieldDTO&gt;</returns>
        ApiResponse<List<FieldDTO>> GetFieldsByFarmIdWithHttpInfo(long teamId, long farmId);
        /// <summary>
        /// Get SoilTexture for provided country
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="country"></param>
        /// <returns>List&lt;SoilTextureDTO&gt;</returns>
        List<SoilTextureDTO> GetSoilTexturesByCountry(string country);

        /// <summary>
        /// Get SoilTexture for provided country
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="country"></param>
        /// <returns>ApiResponse of List&lt;SoilTextureDTO&gt;</returns>
        ApiResponse<List<SoilTextureDTO>> GetSoilTexturesByCountryWithHttpInfo(string country);
        /// <summary>
        /// Get soilType with region name
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="regionId"></param>
        /// <returns>List&lt;SoilTypeDTO&gt;</returns>
        List<SoilTypeDTO> GetSoilTypeByRegionId(long regionId);

        /// <summary>
        /// Get soilType with region name
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="regionId"></param>
        /// <returns>ApiResponse of List&lt;SoilTypeDTO&gt;</returns>
        ApiResponse<List<SoilTypeDTO>> GetSoilTypeByRegionIdWithHttpInfo(long regionId);
        /// <summary>
        /// Swaps a map from a field to another field
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="moveFieldDTO"></param>
        /// <returns>FieldDTO</returns>
        FieldDTO MoveField(long teamId, long fieldId, MoveFieldDTO moveFieldDTO);

        /// <summary>
        /// Swaps a map from a field to another field
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="moveFieldDTO"></param>
        /// <returns>ApiResponse of FieldDTO</returns>
        ApiResponse<FieldDTO> MoveFieldWithHttpInfo(long teamId, long fieldId, MoveFieldDTO moveFieldDTO);
        /// <summary>
        /// A field is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="updateFieldDTO"></param>
        /// <returns>FieldDTO</returns>
        FieldDTO UpdateField(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO);

        /// <summary>
        /// A field is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="updateFieldDTO"></param>
        /// <returns>ApiResponse of FieldDTO</returns>
        ApiResponse<FieldDTO> UpdateFieldWithHttpInfo(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO);
        /// <summary>
        /// A field is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="updateSyncStatusDTO"></param>
        /// <returns>FieldWithFarmAndCustomerDTO</returns>
        FieldWithFarmAndCustomerDTO UpdateFieldSynced(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO);

        /// <summary>
        /// A field is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="updateSyncStatusDTO"></param>
        /// <returns>ApiResponse of FieldWithFarmAndCustomerDTO</returns>
        ApiResponse<FieldWithFarmAndCustomerDTO> UpdateFieldSyncedWithHttpInfo(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// A new Field is added
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="newFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldDTO</returns>
        System.Threading.Tasks.Task<FieldDTO> AddFieldAsync(long teamId, long farmId, NewFieldDTO newFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A new Field is added
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="newFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldDTO>> AddFieldWithHttpInfoAsync(long teamId, long farmId, NewFieldDTO newFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Determines whether a field can be deleted.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="deleteFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of bool</returns>
        System.Threading.Tasks.Task<bool> CanDeleteFieldAsync(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Determines whether a field can be deleted.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="deleteFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (bool)</returns>
        System.Threading.Tasks.Task<ApiResponse<bool>> CanDeleteFieldWithHttpInfoAsync(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A field is deleted
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="deleteFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of long</returns>
        System.Threading.Tasks.Task<long> DeleteFieldAsync(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A field is deleted
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="deleteFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (long)</returns>
        System.Threading.Tasks.Task<ApiResponse<long>> DeleteFieldWithHttpInfoAsync(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A field is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="externalReferenceId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldDTO</returns>
        System.Threading.Tasks.Task<FieldDTO> GetFieldByExternalReferenceIdAsync(long teamId, string externalReferenceId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A field is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="externalReferenceId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldDTO>> GetFieldByExternalReferenceIdWithHttpInfoAsync(long teamId, string externalReferenceId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A field is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldDTO</returns>
        System.Threading.Tasks.Task<FieldDTO> GetFieldByIdAsync(long teamId, long fieldId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A field is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldDTO>> GetFieldByIdWithHttpInfoAsync(long teamId, long fieldId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Returns a list of fields for a given team and list of reference ids.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="referenceId"></param>
        /// <param name="source"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;FieldDTO&gt;</returns>
        System.Threading.Tasks.Task<List<FieldDTO>> GetFieldsByExternalIdsAsync(long teamId, List<string> referenceId, string source, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Returns a list of fields for a given team and list of reference ids.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="referenceId"></param>
        /// <param name="source"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;FieldDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<FieldDTO>>> GetFieldsByExternalIdsWithHttpInfoAsync(long teamId, List<string> referenceId, string source, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Returns a list of fields for a teamId and farmId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;FieldDTO&gt;</returns>
        System.Threading.Tasks.Task<List<FieldDTO>> GetFieldsByFarmIdAsync(long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Returns a list of fields for a teamId and farmId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="farmId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;FieldDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<FieldDTO>>> GetFieldsByFarmIdWithHttpInfoAsync(long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Get SoilTexture for provided country
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="country"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;SoilTextureDTO&gt;</returns>
        System.Threading.Tasks.Task<List<SoilTextureDTO>> GetSoilTexturesByCountryAsync(string country, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Get SoilTexture for provided country
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="country"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;SoilTextureDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<SoilTextureDTO>>> GetSoilTexturesByCountryWithHttpInfoAsync(string country, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Get soilType with region name
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="regionId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;SoilTypeDTO&gt;</returns>
        System.Threading.Tasks.Task<List<SoilTypeDTO>> GetSoilTypeByRegionIdAsync(long regionId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Get soilType with region name
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="regionId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;SoilTypeDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<SoilTypeDTO>>> GetSoilTypeByRegionIdWithHttpInfoAsync(long regionId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Swaps a map from a field to another field
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="moveFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldDTO</returns>
        System.Threading.Tasks.Task<FieldDTO> MoveFieldAsync(long teamId, long fieldId, MoveFieldDTO moveFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Swaps a map from a field to another field
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="moveFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldDTO>> MoveFieldWithHttpInfoAsync(long teamId, long fieldId, MoveFieldDTO moveFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A field is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="updateFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldDTO</returns>
        System.Threading.Tasks.Task<FieldDTO> UpdateFieldAsync(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A field is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="updateFieldDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldDTO>> UpdateFieldWithHttpInfoAsync(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A field is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="updateSyncStatusDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldWithFarmAndCustomerDTO</returns>
        System.Threading.Tasks.Task<FieldWithFarmAndCustomerDTO> UpdateFieldSyncedAsync(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A field is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="updateSyncStatusDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldWithFarmAndCustomerDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldWithFarmAndCustomerDTO>> UpdateFieldSyncedWithHttpInfoAsync(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        #endregion Asynchronous Operations
    }
}
