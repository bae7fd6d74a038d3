using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IFieldShareAttributesControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// The field share attributes are returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="id"></param>
        /// <param name="fieldId"></param>
        /// <returns>FieldShareAttributesDTO</returns>
        FieldShareAttributesDTO GetFieldShareAttributesForDataShare(long teamId, long id, long fieldId);

        /// <summary>
        /// The field share attributes are returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="id"></param>
        /// <param name="fieldId"></param>
        /// <returns>ApiResponse of FieldShareAttributesDTO</returns>
        ApiResponse<FieldShareAttributesDTO> GetFieldShareAttributesForDataShareWithHttpInfo(long teamId, long id, long fieldId);
        /// <summary>
        /// The field share attributes are updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="id"></param>
        /// <param name="updateFieldShareAttributesDTO"></param>
        /// <returns>FieldShareAttributesDTO</returns>
        FieldShareAttributesDTO UpdateFieldShareAttributes(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO);

        /// <summary>
        /// The field share attributes are updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="id"></param>
        /// <param name="updateFieldShareAttributesDTO"></param>
        /// <returns>ApiResponse of FieldShareAttributesDTO</returns>
        ApiResponse<FieldShareAttributesDTO> UpdateFieldShareAttributesWithHttpInfo(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO);
        /// <summary>
        /// A fieldShare is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="id"></param>
        /// <param name="updateFieldShareSyncedDTO"></param>
        /// <returns>FieldShareAttributesWithFarmAndCustomerDTO</returns>
        FieldShareAttributesWithFarmAndCustomerDTO UpdateFieldShareSynced(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO);

        /// <summary>
        /// A fieldShare is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="id"></param>
        /// <param name="updateFieldShareSyncedDTO"></param>
        /// <returns>ApiResponse of FieldShareAttributesWithFarmAndCustomerDTO</returns>
        ApiResponse<FieldShareAttributesWithFarmAndCustomerDTO> UpdateFieldShareSyncedWithHttpInfo(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// The field share attributes are returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="id"></param>
        /// <param name="fieldId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldShareAttributesDTO</returns>
        System.Threading.Tasks.Task<FieldShareAttributesDTO> GetFieldShareAttributesForDataShareAsync(long teamId, long id, long fieldId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// The field share attributes are returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="id"></param>
        /// <param name="fieldId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldShareAttributesDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldShareAttributesDTO>> GetFieldShareAttributesForDataShareWithHttpInfoAsync(long teamId, long id, long fieldId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// The field share attributes are updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="id"></param>
        /// <param name="updateFieldShareAttributesDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldShareAttributesDTO</returns>
        System.Threading.Tasks.Task<FieldShareAttributesDTO> UpdateFieldShareAttributesAsync(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// The field share attributes are updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="id"></param>
        /// <param name="updateFieldShareAttributesDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldShareAttributesDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldShareAttributesDTO>> UpdateFieldShareAttributesWithHttpInfoAsync(long teamId, long fieldId, long id, UpdateFieldShareAttributesDTO updateFieldShareAttributesDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A fieldShare is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="id"></param>
        /// <param name="updateFieldShareSyncedDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FieldShareAttributesWithFarmAndCustomerDTO</returns>
        System.Threading.Tasks.Task<FieldShareAttributesWithFarmAndCustomerDTO> UpdateFieldShareSyncedAsync(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A fieldShare is updated
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="teamId"></param>
        /// <param name="fieldId"></param>
        /// <param name="id"></param>
        /// <param name="updateFieldShareSyncedDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FieldShareAttributesWithFarmAndCustomerDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FieldShareAttributesWithFarmAndCustomerDTO>> UpdateFieldShareSyncedWithHttpInfoAsync(long teamId, long fieldId, long id, UpdateFieldShareSyncedDTO updateFieldShareSyncedDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        #endregion Asynchronous Operations
    }
}
