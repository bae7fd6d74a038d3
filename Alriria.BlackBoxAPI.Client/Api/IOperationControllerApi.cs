using System.Threading.Tasks;
using RestSharp;

using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IOperationControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// addOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="newOperationDTO"></param>
        /// <returns>OperationDTO</returns>
        OperationDTO AddOperation(long groupId, NewOperationDTO newOperationDTO);

        /// <summary>
        /// addOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="newOperationDTO"></param>
        /// <returns>ApiResponse of OperationDTO</returns>
        ApiResponse<OperationDTO> AddOperationWithHttpInfo(long groupId, NewOperationDTO newOperationDTO);
        /// <summary>
        /// deleteOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="deleteOperationDTO"></param>
        /// <returns>OperationDTO</returns>
        OperationDTO DeleteOperation(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO);

        /// <summary>
        /// deleteOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="deleteOperationDTO"></param>
        /// <returns>ApiResponse of OperationDTO</returns>
        ApiResponse<OperationDTO> DeleteOperationWithHttpInfo(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO);
        /// <summary>
        /// getOperationById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <returns>OperationDTO</returns>
        OperationDTO GetOperationById(long groupId, long operationId);

        /// <summary>
        /// getOperationById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <returns>ApiResponse of OperationDTO</returns>
        ApiResponse<OperationDTO> GetOperationByIdWithHttpInfo(long groupId, long operationId);
        /// <summary>
        /// queryOperationsByGroupId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="pageable"></param>
        /// <param name="nameSearch"> (optional)</param>
        /// <param name="jobType"> (optional)</param>
        /// <returns>PageOperationDTO</returns>
        PageOperationDTO QueryOperationsByGroupId(long groupId, Pageable pageable, string nameSearch = null, string jobType = null);

        /// <summary>
        /// queryOperationsByGroupId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="pageable"></param>
        /// <param name="nameSearch"> (optional)</param>
        /// <param name="jobType"> (optional)</param>
        /// <returns>ApiResponse of PageOperationDTO</returns>
        ApiResponse<PageOperationDTO> QueryOperationsByGroupIdWithHttpInfo(long groupId, Pageable pageable, string nameSearch = null, string jobType = null);
        /// <summary>
        /// updateOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="updateOperationDTO"></param>
        /// <returns>OperationDTO</returns>
        OperationDTO UpdateOperation(long groupId, long operationId, UpdateOperationDTO updateOperationDTO);

        /// <summary>
        /// updateOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="updateOperationDTO"></param>
        /// <returns>ApiResponse of OperationDTO</returns>
        ApiResponse<OperationDTO> UpdateOperationWithHttpInfo(long groupId, long operationId, UpdateOperationDTO updateOperationDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// addOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="newOperationDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of OperationDTO</returns>
        System.Threading.Tasks.Task<OperationDTO> AddOperationAsync(long groupId, NewOperationDTO newOperationDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// addOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="newOperationDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (OperationDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<OperationDTO>> AddOperationWithHttpInfoAsync(long groupId, NewOperationDTO newOperationDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// deleteOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="deleteOperationDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of OperationDTO</returns>
        System.Threading.Tasks.Task<OperationDTO> DeleteOperationAsync(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// deleteOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="deleteOperationDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (OperationDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<OperationDTO>> DeleteOperationWithHttpInfoAsync(long groupId, long operationId, DeleteOperationDTO deleteOperationDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getOperationById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of OperationDTO</returns>
        System.Threading.Tasks.Task<OperationDTO> GetOperationByIdAsync(long groupId, long operationId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getOperationById
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (OperationDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<OperationDTO>> GetOperationByIdWithHttpInfoAsync(long groupId, long operationId, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// queryOperationsByGroupId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="pageable"></param>
        /// <param name="nameSearch"> (optional)</param>
        /// <param name="jobType"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of PageOperationDTO</returns>
        System.Threading.Tasks.Task<PageOperationDTO> QueryOperationsByGroupIdAsync(long groupId, Pageable pageable, string nameSearch = null, string jobType = null, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// queryOperationsByGroupId
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="pageable"></param>
        /// <param name="nameSearch"> (optional)</param>
        /// <param name="jobType"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (PageOperationDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<PageOperationDTO>> QueryOperationsByGroupIdWithHttpInfoAsync(long groupId, Pageable pageable, string nameSearch = null, string jobType = null, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// updateOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="updateOperationDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of OperationDTO</returns>
        System.Threading.Tasks.Task<OperationDTO> UpdateOperationAsync(long groupId, long operationId, UpdateOperationDTO updateOperationDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// updateOperation
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="operationId"></param>
        /// <param name="updateOperationDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (OperationDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<OperationDTO>> UpdateOperationWithHttpInfoAsync(long groupId, long operationId, UpdateOperationDTO updateOperationDTO, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
