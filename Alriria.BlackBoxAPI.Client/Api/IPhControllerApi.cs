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
    public interface IPhControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// getDefaultPhValues
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <returns>List&lt;PhBandDTO&gt;</returns>
        List<PhBandDTO> GetDefaultPhValues(long companyId, long groupId);

        /// <summary>
        /// getDefaultPhValues
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of List&lt;PhBandDTO&gt;</returns>
        ApiResponse<List<PhBandDTO>> GetDefaultPhValuesWithHttpInfo(long companyId, long groupId);
        /// <summary>
        /// updateDefaultPhValues
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updatePhBandDTO"></param>
        /// <returns>List&lt;PhBandDTO&gt;</returns>
        List<PhBandDTO> UpdateDefaultPhValues(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO);

        /// <summary>
        /// updateDefaultPhValues
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updatePhBandDTO"></param>
        /// <returns>ApiResponse of List&lt;PhBandDTO&gt;</returns>
        ApiResponse<List<PhBandDTO>> UpdateDefaultPhValuesWithHttpInfo(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// getDefaultPhValues
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;PhBandDTO&gt;</returns>
        System.Threading.Tasks.Task<List<PhBandDTO>> GetDefaultPhValuesAsync(long companyId, long groupId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getDefaultPhValues
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;PhBandDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<PhBandDTO>>> GetDefaultPhValuesWithHttpInfoAsync(long companyId, long groupId, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// updateDefaultPhValues
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updatePhBandDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;PhBandDTO&gt;</returns>
        System.Threading.Tasks.Task<List<PhBandDTO>> UpdateDefaultPhValuesAsync(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// updateDefaultPhValues
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updatePhBandDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;PhBandDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<PhBandDTO>>> UpdateDefaultPhValuesWithHttpInfoAsync(long companyId, long groupId, List<UpdatePhBandDTO> updatePhBandDTO, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
