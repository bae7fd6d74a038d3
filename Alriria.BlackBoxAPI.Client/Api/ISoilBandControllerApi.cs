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
    public partial interface ISoilBandControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <returns>List&lt;KSoilBandDTO&gt;</returns>
        List<KSoilBandDTO> GetDefaultKValues(long companyId, long groupId);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of List&lt;KSoilBandDTO&gt;</returns>
        ApiResponse<List<KSoilBandDTO>> GetDefaultKValuesWithHttpInfo(long companyId, long groupId);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <returns>List&lt;MgSoilBandDTO&gt;</returns>
        List<MgSoilBandDTO> GetDefaultMgValues(long companyId, long groupId);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of List&lt;MgSoilBandDTO&gt;</returns>
        ApiResponse<List<MgSoilBandDTO>> GetDefaultMgValuesWithHttpInfo(long companyId, long groupId);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <returns>List&lt;PSoilBandDTO&gt;</returns>
        List<PSoilBandDTO> GetDefaultPValues(long companyId, long groupId);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of List&lt;PSoilBandDTO&gt;</returns>
        ApiResponse<List<PSoilBandDTO>> GetDefaultPValuesWithHttpInfo(long companyId, long groupId);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <returns>List&lt;KSoilBandDTO&gt;</returns>
        List<KSoilBandDTO> UpdateDefaultKValues(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <returns>ApiResponse of List&lt;KSoilBandDTO&gt;</returns>
        ApiResponse<List<KSoilBandDTO>> UpdateDefaultKValuesWithHttpInfo(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <returns>List&lt;MgSoilBandDTO&gt;</returns>
        List<MgSoilBandDTO> UpdateDefaultMgValues(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <returns>ApiResponse of List&lt;MgSoilBandDTO&gt;</returns>
        ApiResponse<List<MgSoilBandDTO>> UpdateDefaultMgValuesWithHttpInfo(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <returns>List&lt;PSoilBandDTO&gt;</returns>
        List<PSoilBandDTO> UpdateDefaultPValues(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <returns>ApiResponse of List&lt;PSoilBandDTO&gt;</returns>
        ApiResponse<List<PSoilBandDTO>> UpdateDefaultPValuesWithHttpInfo(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO);
        #endregion Synchronous Operations

        #region Asynchronous Operations
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;KSoilBandDTO&gt;</returns>
        System.Threading.Tasks.Task<List<KSoilBandDTO>> GetDefaultKValuesAsync(long companyId, long groupId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;KSoilBandDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<KSoilBandDTO>>> GetDefaultKValuesWithHttpInfoAsync(long companyId, long groupId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;MgSoilBandDTO&gt;</returns>
        System.Threading.Tasks.Task<List<MgSoilBandDTO>> GetDefaultMgValuesAsync(long companyId, long groupId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;MgSoilBandDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<MgSoilBandDTO>>> GetDefaultMgValuesWithHttpInfoAsync(long companyId, long groupId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;PSoilBandDTO&gt;</returns>
        System.Threading.Tasks.Task<List<PSoilBandDTO>> GetDefaultPValuesAsync(long companyId, long groupId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;PSoilBandDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<PSoilBandDTO>>> GetDefaultPValuesWithHttpInfoAsync(long companyId, long groupId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;KSoilBandDTO&gt;</returns>
        System.Threading.Tasks.Task<List<KSoilBandDTO>> UpdateDefaultKValuesAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;KSoilBandDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<KSoilBandDTO>>> UpdateDefaultKValuesWithHttpInfoAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;MgSoilBandDTO&gt;</returns>
        System.Threading.Tasks.Task<List<MgSoilBandDTO>> UpdateDefaultMgValuesAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;MgSoilBandDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<MgSoilBandDTO>>> UpdateDefaultMgValuesWithHttpInfoAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;PSoilBandDTO&gt;</returns>
        System.Threading.Tasks.Task<List<PSoilBandDTO>> UpdateDefaultPValuesAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="updateSoilBandDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;PSoilBandDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<PSoilBandDTO>>> UpdateDefaultPValuesWithHttpInfoAsync(long companyId, long groupId, List<UpdateSoilBandDTO> updateSoilBandDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        #endregion Asynchronous Operations
    }
}
