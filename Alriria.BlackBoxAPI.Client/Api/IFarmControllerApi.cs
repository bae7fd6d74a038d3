using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IFarmControllerApi : IApiAccessor
    {
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmDTO</returns>
        FarmDTO AddFarm(long teamId, long customerId, NewFarmDTO newFarmDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmDTO</returns>
        ApiResponse<FarmDTO> AddFarmWithHttpInfo(long teamId, long customerId, NewFarmDTO newFarmDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>bool</returns>
        bool CanDeleteFarm(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of bool</returns>
        ApiResponse<bool> CanDeleteFarmWithHttpInfo(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>long</returns>
        long DeleteFarm(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of long</returns>
        ApiResponse<long> DeleteFarmWithHttpInfo(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmDTO</returns>
        FarmDTO GetFarmByExternalReferenceId(long teamId, string externalReferenceId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmDTO</returns>
        ApiResponse<FarmDTO> GetFarmByExternalReferenceIdWithHttpInfo(long teamId, string externalReferenceId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmDTO</returns>
        FarmDTO GetFarmById(long teamId, long farmId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmDTO</returns>
        ApiResponse<FarmDTO> GetFarmByIdWithHttpInfo(long teamId, long farmId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmDataByTypeDTO</returns>
        FarmDataByTypeDTO GetFarmJobMapTypes(long teamId, long farmId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmDataByTypeDTO</returns>
        ApiResponse<FarmDataByTypeDTO> GetFarmJobMapTypesWithHttpInfo(long teamId, long farmId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>List&lt;FarmDTO&gt;</returns>
        List<FarmDTO> GetFarmsByCustomerId(long teamId, long customerId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of List&lt;FarmDTO&gt;</returns>
        ApiResponse<List<FarmDTO>> GetFarmsByCustomerIdWithHttpInfo(long teamId, long customerId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmDTO</returns>
        FarmDTO UpdateFarm(long teamId, long farmId, UpdateFarmDTO updateFarmDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmDTO</returns>
        ApiResponse<FarmDTO> UpdateFarmWithHttpInfo(long teamId, long farmId, UpdateFarmDTO updateFarmDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmWithCustomerDTO</returns>
        FarmWithCustomerDTO UpdateFarmSynced(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmWithCustomerDTO</returns>
        ApiResponse<FarmWithCustomerDTO> UpdateFarmSyncedWithHttpInfo(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmDTO</returns>
        System.Threading.Tasks.Task<FarmDTO> AddFarmAsync(long teamId, long customerId, NewFarmDTO newFarmDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmDTO>> AddFarmWithHttpInfoAsync(long teamId, long customerId, NewFarmDTO newFarmDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of bool</returns>
        System.Threading.Tasks.Task<bool> CanDeleteFarmAsync(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (bool)</returns>
        System.Threading.Tasks.Task<ApiResponse<bool>> CanDeleteFarmWithHttpInfoAsync(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of long</returns>
        System.Threading.Tasks.Task<long> DeleteFarmAsync(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (long)</returns>
        System.Threading.Tasks.Task<ApiResponse<long>> DeleteFarmWithHttpInfoAsync(long teamId, long farmId, DeleteFarmDTO deleteFarmDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmDTO</returns>
        System.Threading.Tasks.Task<FarmDTO> GetFarmByExternalReferenceIdAsync(long teamId, string externalReferenceId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmDTO>> GetFarmByExternalReferenceIdWithHttpInfoAsync(long teamId, string externalReferenceId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmDTO</returns>
        System.Threading.Tasks.Task<FarmDTO> GetFarmByIdAsync(long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmDTO>> GetFarmByIdWithHttpInfoAsync(long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmDataByTypeDTO</returns>
        System.Threading.Tasks.Task<FarmDataByTypeDTO> GetFarmJobMapTypesAsync(long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmDataByTypeDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmDataByTypeDTO>> GetFarmJobMapTypesWithHttpInfoAsync(long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;FarmDTO&gt;</returns>
        System.Threading.Tasks.Task<List<FarmDTO>> GetFarmsByCustomerIdAsync(long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;FarmDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<FarmDTO>>> GetFarmsByCustomerIdWithHttpInfoAsync(long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmDTO</returns>
        System.Threading.Tasks.Task<FarmDTO> UpdateFarmAsync(long teamId, long farmId, UpdateFarmDTO updateFarmDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmDTO>> UpdateFarmWithHttpInfoAsync(long teamId, long farmId, UpdateFarmDTO updateFarmDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmWithCustomerDTO</returns>
        System.Threading.Tasks.Task<FarmWithCustomerDTO> UpdateFarmSyncedAsync(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmWithCustomerDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmWithCustomerDTO>> UpdateFarmSyncedWithHttpInfoAsync(long teamId, long farmId, UpdateSyncStatusDTO updateSyncStatusDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
    }
}
