using System.Web;
using System.Collections.Generic;
using System.Net.Mime;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IImplementControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// Create a new implement Create a new implement record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newImplementDTO">Details of the implement to create (optional)</param>
        /// <returns>ImplementDTO</returns>
        ImplementDTO AddImplement(long groupId, NewImplementDTO newImplementDTO);

        /// <summary>
        /// Create a new implement Create a new implement record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newImplementDTO">Details of the implement to create (optional)</param>
        /// <returns>ApiResponse of ImplementDTO</returns>
        ApiResponse<ImplementDTO> AddImplementWithHttpInfo(long groupId, NewImplementDTO newImplementDTO);
        /// <summary>
        /// Delete an implement Delete the specified implement record
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement</param>
        /// <param name="deleteImplementDTO">Details of the successor implement (optional)</param>
        /// <returns>ImplementDTO</returns>
        ImplementDTO DeleteImplement(long groupId, long implementId, DeleteImplementDTO deleteImplementDTO);

        /// <summary>
        /// Delete an implement Delete the specified implement record
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement</param>
        /// <param name="deleteImplementDTO">Details of the successor implement (optional)</param>
        /// <returns>ApiResponse of ImplementDTO</returns>
        ApiResponse<ImplementDTO> DeleteImplementWithHttpInfo(long groupId, long implementId, DeleteImplementDTO deleteImplementDTO);
        /// <summary>
        /// Get implement by ID Return the details of the specified implement
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement</param>
        /// <returns>ImplementDTO</returns>
        ImplementDTO GetImplementById(long groupId, long implementId);

        /// <summary>
        /// Get implement by ID Return the details of the specified implement
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement</param>
        /// <returns>ApiResponse of ImplementDTO</returns>
        ApiResponse<ImplementDTO> GetImplementByIdWithHttpInfo(long groupId, long implementId);
        /// <summary>
        /// Get implements by group Get a list of all implements in the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <returns>List&lt;ImplementDTO&gt;</returns>
        List<ImplementDTO> GetImplementsByGroupId(long groupId);

        /// <summary>
        /// Get implements by group Get a list of all implements in the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <returns>ApiResponse of List&lt;ImplementDTO&gt;</returns>
        ApiResponse<List<ImplementDTO>> GetImplementsByGroupIdWithHttpInfo(long groupId);
        /// <summary>
        /// Update the specified implement Update the specified implement with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement to update</param>
        /// <param name="updateImplementDTO">New details of the specified implement (optional)</param>
        /// <returns>ImplementDTO</returns>
        ImplementDTO UpdateImplement(long groupId, long implementId, UpdateImplementDTO updateImplementDTO);

        /// <summary>
        /// Update the specified implement Update the specified implement with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement to update</param>
        /// <param name="updateImplementDTO">New details of the specified implement (optional)</param>
        /// <returns>ApiResponse of ImplementDTO</returns>
        ApiResponse<ImplementDTO> UpdateImplementWithHttpInfo(long groupId, long implementId, UpdateImplementDTO updateImplementDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// Create a new implement Create a new implement record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newImplementDTO">Details of the implement to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ImplementDTO</returns>
        System.Threading.Tasks.Task<ImplementDTO> AddImplementAsync(long groupId, NewImplementDTO newImplementDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Create a new implement Create a new implement record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newImplementDTO">Details of the implement to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ImplementDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ImplementDTO>> AddImplementWithHttpInfoAsync(long groupId, NewImplementDTO newImplementDTO, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Delete an implement Delete the specified implement record
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement</param>
        /// <param name="deleteImplementDTO">Details of the successor implement (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ImplementDTO</returns>
        System.Threading.Tasks.Task<ImplementDTO> DeleteImplementAsync(long groupId, long implementId, DeleteImplementDTO deleteImplementDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Delete an implement Delete the specified implement record
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement</param>
        /// <param name="deleteImplementDTO">Details of the successor implement (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ImplementDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ImplementDTO>> DeleteImplementWithHttpInfoAsync(long groupId, long implementId, DeleteImplementDTO deleteImplementDTO, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Get implement by ID Return the details of the specified implement
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ImplementDTO</returns>
        System.Threading.Tasks.Task<ImplementDTO> GetImplementByIdAsync(long groupId, long implementId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Get implement by ID Return the details of the specified implement
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ImplementDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ImplementDTO>> GetImplementByIdWithHttpInfoAsync(long groupId, long implementId, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Get implements by group Get a list of all implements in the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;ImplementDTO&gt;</returns>
        System.Threading.Tasks.Task<List<ImplementDTO>> GetImplementsByGroupIdAsync(long groupId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Get implements by group Get a list of all implements in the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;ImplementDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<ImplementDTO>>> GetImplementsByGroupIdWithHttpInfoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Update the specified implement Update the specified implement with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement to update</param>
        /// <param name="updateImplementDTO">New details of the specified implement (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ImplementDTO</returns>
        System.Threading.Tasks.Task<ImplementDTO> UpdateImplementAsync(long groupId, long implementId, UpdateImplementDTO updateImplementDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Update the specified implement Update the specified implement with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="implementId">ID of the implement to update</param>
        /// <param name="updateImplementDTO">New details of the specified implement (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ImplementDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ImplementDTO>> UpdateImplementWithHttpInfoAsync(long groupId, long implementId, UpdateImplementDTO updateImplementDTO, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
