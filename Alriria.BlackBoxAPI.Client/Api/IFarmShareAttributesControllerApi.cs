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
    public interface IFarmShareAttributesControllerApi : IApiAccessor
    {
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>List&lt;FarmShareAttributesDTO&gt;</returns>
        List<FarmShareAttributesDTO> GetFarmShareAttributesForCustomer(long teamId, long customerId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of List&lt;FarmShareAttributesDTO&gt;</returns>
        ApiResponse<List<FarmShareAttributesDTO>> GetFarmShareAttributesForCustomerWithHttpInfo(long teamId, long customerId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmShareAttributesDTO</returns>
        FarmShareAttributesDTO GetFarmShareAttributesForDataShare(long teamId, long id);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmShareAttributesDTO</returns>
        ApiResponse<FarmShareAttributesDTO> GetFarmShareAttributesForDataShareWithHttpInfo(long teamId, long id);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmShareAttributesDTO</returns>
        FarmShareAttributesDTO UpdateFarmShareAttributes(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmShareAttributesDTO</returns>
        ApiResponse<FarmShareAttributesDTO> UpdateFarmShareAttributesWithHttpInfo(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>FarmShareAttributesWithCustomerDTO</returns>
        FarmShareAttributesWithCustomerDTO UpdateFarmShareSynced(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of FarmShareAttributesWithCustomerDTO</returns>
        ApiResponse<FarmShareAttributesWithCustomerDTO> UpdateFarmShareSyncedWithHttpInfo(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;FarmShareAttributesDTO&gt;</returns>
        System.Threading.Tasks.Task<List<FarmShareAttributesDTO>> GetFarmShareAttributesForCustomerAsync(long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;FarmShareAttributesDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<FarmShareAttributesDTO>>> GetFarmShareAttributesForCustomerWithHttpInfoAsync(long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmShareAttributesDTO</returns>
        System.Threading.Tasks.Task<FarmShareAttributesDTO> GetFarmShareAttributesForDataShareAsync(long teamId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmShareAttributesDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmShareAttributesDTO>> GetFarmShareAttributesForDataShareWithHttpInfoAsync(long teamId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmShareAttributesDTO</returns>
        System.Threading.Tasks.Task<FarmShareAttributesDTO> UpdateFarmShareAttributesAsync(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmShareAttributesDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmShareAttributesDTO>> UpdateFarmShareAttributesWithHttpInfoAsync(long teamId, long farmId, long id, UpdateFarmShareAttributesDTO updateFarmShareAttributesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FarmShareAttributesWithCustomerDTO</returns>
        System.Threading.Tasks.Task<FarmShareAttributesWithCustomerDTO> UpdateFarmShareSyncedAsync(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FarmShareAttributesWithCustomerDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FarmShareAttributesWithCustomerDTO>> UpdateFarmShareSyncedWithHttpInfoAsync(long teamId, long farmId, long id, UpdateFarmShareSyncedDTO updateFarmShareSyncedDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
    }
}
