using System.Threading.Tasks;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public partial interface ISoilAnalysisTemplateControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="newSoilAnalysisTemplateDTO"></param>
        /// <returns>SoilAnalysisTemplateDTO</returns>
        SoilAnalysisTemplateDTO AddSoilAnalysisTemplate(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="newSoilAnalysisTemplateDTO"></param>
        /// <returns>ApiResponse of SoilAnalysisTemplateDTO</returns>
        ApiResponse<SoilAnalysisTemplateDTO> AddSoilAnalysisTemplateWithHttpInfo(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="deleteSoilAnalysisTemplateDTO"></param>
        /// <returns>long</returns>
        long DeleteSoilAnalysisTemplate(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="deleteSoilAnalysisTemplateDTO"></param>
        /// <returns>ApiResponse of long</returns>
        ApiResponse<long> DeleteSoilAnalysisTemplateWithHttpInfo(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <returns>SoilAnalysisTemplateDTO</returns>
        SoilAnalysisTemplateDTO GetSoilAnalysisTemplateById(long groupId, long id);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <returns>ApiResponse of SoilAnalysisTemplateDTO</returns>
        ApiResponse<SoilAnalysisTemplateDTO> GetSoilAnalysisTemplateByIdWithHttpInfo(long groupId, long id);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="pageable"></param>
        /// <param name="nameSearch"> (optional)</param>
        /// <param name="filterModules"> (optional)</param>
        /// <returns>PageSoilAnalysisTemplateDTO</returns>
        PageSoilAnalysisTemplateDTO QuerySoilAnalysisTemplates(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="pageable"></param>
        /// <param name="nameSearch"> (optional)</param>
        /// <param name="filterModules"> (optional)</param>
        /// <returns>ApiResponse of PageSoilAnalysisTemplateDTO</returns>
        ApiResponse<PageSoilAnalysisTemplateDTO> QuerySoilAnalysisTemplatesWithHttpInfo(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null);
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="updateSoilAnalysisTemplateDTO"></param>
        /// <returns>SoilAnalysisTemplateDTO</returns>
        SoilAnalysisTemplateDTO UpdateSoilAnalysisTemplate(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO);

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="updateSoilAnalysisTemplateDTO"></param>
        /// <returns>ApiResponse of SoilAnalysisTemplateDTO</returns>
        ApiResponse<SoilAnalysisTemplateDTO> UpdateSoilAnalysisTemplateWithHttpInfo(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO);
        #endregion Synchronous Operations

        #region Asynchronous Operations
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="newSoilAnalysisTemplateDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of SoilAnalysisTemplateDTO</returns>
        System.Threading.Tasks.Task<SoilAnalysisTemplateDTO> AddSoilAnalysisTemplateAsync(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="newSoilAnalysisTemplateDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (SoilAnalysisTemplateDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<SoilAnalysisTemplateDTO>> AddSoilAnalysisTemplateWithHttpInfoAsync(long companyId, long groupId, NewSoilAnalysisTemplateDTO newSoilAnalysisTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="deleteSoilAnalysisTemplateDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of long</returns>
        System.Threading.Tasks.Task<long> DeleteSoilAnalysisTemplateAsync(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="deleteSoilAnalysisTemplateDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (long)</returns>
        System.Threading.Tasks.Task<ApiResponse<long>> DeleteSoilAnalysisTemplateWithHttpInfoAsync(long companyId, long groupId, long id, DeleteSoilAnalysisTemplateDTO deleteSoilAnalysisTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of SoilAnalysisTemplateDTO</returns>
        System.Threading.Tasks.Task<SoilAnalysisTemplateDTO> GetSoilAnalysisTemplateByIdAsync(long groupId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (SoilAnalysisTemplateDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<SoilAnalysisTemplateDTO>> GetSoilAnalysisTemplateByIdWithHttpInfoAsync(long groupId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="pageable"></param>
        /// <param name="nameSearch"> (optional)</param>
        /// <param name="filterModules"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of PageSoilAnalysisTemplateDTO</returns>
        System.Threading.Tasks.Task<PageSoilAnalysisTemplateDTO> QuerySoilAnalysisTemplatesAsync(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="pageable"></param>
        /// <param name="nameSearch"> (optional)</param>
        /// <param name="filterModules"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (PageSoilAnalysisTemplateDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<PageSoilAnalysisTemplateDTO>> QuerySoilAnalysisTemplatesWithHttpInfoAsync(long groupId, Pageable pageable, string nameSearch = null, bool? filterModules = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="updateSoilAnalysisTemplateDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of SoilAnalysisTemplateDTO</returns>
        System.Threading.Tasks.Task<SoilAnalysisTemplateDTO> UpdateSoilAnalysisTemplateAsync(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <summary>
        /// 
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="groupId"></param>
        /// <param name="id"></param>
        /// <param name="updateSoilAnalysisTemplateDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (SoilAnalysisTemplateDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<SoilAnalysisTemplateDTO>> UpdateSoilAnalysisTemplateWithHttpInfoAsync(long companyId, long groupId, long id, UpdateSoilAnalysisTemplateDTO updateSoilAnalysisTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        #endregion Asynchronous Operations
    }
}
