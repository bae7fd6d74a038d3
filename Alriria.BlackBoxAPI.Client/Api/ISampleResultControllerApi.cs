using System.Collections.Generic;
using System.Dynamic;
using System.Threading.Tasks;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface ISampleResultControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>SampleResultDTO</returns>
        SampleResultDTO AddSampleResult(long teamId, NewSampleResultDTO newSampleResultDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of SampleResultDTO</returns>
        ApiResponse< SampleResultDTO > AddSampleResultWithHttpInfo(long teamId, NewSampleResultDTO newSampleResultDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>SampleResultDTO</returns>
        SampleResultDTO AddSampleResultForField(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of SampleResultDTO</returns>
        ApiResponse< SampleResultDTO > AddSampleResultForFieldWithHttpInfo(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>long</returns>
        long DeleteSampleResult(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of long</returns>
        ApiResponse< long > DeleteSampleResultWithHttpInfo(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>long</returns>
        long DeleteSampleResultWithDataShare(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of long</returns>
        ApiResponse< long > DeleteSampleResultWithDataShareWithHttpInfo(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="testItemId"> (optional)</param>
        /// <returns>List&lt;SampleResultDTO&gt;</returns>
        List<SampleResultDTO> GetSampleResultsByFarmIdAndTestItems(long teamId, long farmId, List<long> testItemId = null);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="testItemId"> (optional)</param>
        /// <returns>ApiResponse of List&lt;SampleResultDTO&gt;</returns>
        ApiResponse< List<SampleResultDTO> > GetSampleResultsByFarmIdAndTestItemsWithHttpInfo(long teamId, long farmId, List<long> testItemId = null);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>List&lt;SampleResultDTO&gt;</returns>
        List<SampleResultDTO> GetSampleResultsByFieldId(long teamId, long fieldId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of List&lt;SampleResultDTO&gt;</returns>
        ApiResponse< List<SampleResultDTO> > GetSampleResultsByFieldIdWithHttpInfo(long teamId, long fieldId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>List&lt;SampleResultDTO&gt;</returns>
        List<SampleResultDTO> GetSampleResultsByJobId(long teamId, long jobId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of List&lt;SampleResultDTO&gt;</returns>
        ApiResponse< List<SampleResultDTO> > GetSampleResultsByJobIdWithHttpInfo(long teamId, long jobId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>SampleResultDTO</returns>
        SampleResultDTO UpdateSampleResult(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of SampleResultDTO</returns>
        ApiResponse< SampleResultDTO > UpdateSampleResultWithHttpInfo(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>SampleResultDTO</returns>
        SampleResultDTO UpdateSampleResultWithDataShare(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of SampleResultDTO</returns>
        ApiResponse< SampleResultDTO > UpdateSampleResultWithDataShareWithHttpInfo(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of SampleResultDTO</returns>
        System.Threading.Tasks.Task<SampleResultDTO> AddSampleResultAsync(long teamId, NewSampleResultDTO newSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (SampleResultDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<SampleResultDTO>> AddSampleResultWithHttpInfoAsync(long teamId, NewSampleResultDTO newSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of SampleResultDTO</returns>
        System.Threading.Tasks.Task<SampleResultDTO> AddSampleResultForFieldAsync(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (SampleResultDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<SampleResultDTO>> AddSampleResultForFieldWithHttpInfoAsync(long teamId, long fieldId, NewSampleResultDTO newSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of long</returns>
        System.Threading.Tasks.Task<long> DeleteSampleResultAsync(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (long)</returns>
        System.Threading.Tasks.Task<ApiResponse<long>> DeleteSampleResultWithHttpInfoAsync(long teamId, long id, DeleteSampleResultDTO deleteSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of long</returns>
        System.Threading.Tasks.Task<long> DeleteSampleResultWithDataShareAsync(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (long)</returns>
        System.Threading.Tasks.Task<ApiResponse<long>> DeleteSampleResultWithDataShareWithHttpInfoAsync(long teamId, long id, long fieldId, DeleteSampleResultDTO deleteSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="testItemId"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;SampleResultDTO&gt;</returns>
        System.Threading.Tasks.Task<List<SampleResultDTO>> GetSampleResultsByFarmIdAndTestItemsAsync(long teamId, long farmId, List<long> testItemId = null, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="testItemId"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;SampleResultDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<SampleResultDTO>>> GetSampleResultsByFarmIdAndTestItemsWithHttpInfoAsync(long teamId, long farmId, List<long> testItemId = null, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;SampleResultDTO&gt;</returns>
        System.Threading.Tasks.Task<List<SampleResultDTO>> GetSampleResultsByFieldIdAsync(long teamId, long fieldId, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;SampleResultDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<SampleResultDTO>>> GetSampleResultsByFieldIdWithHttpInfoAsync(long teamId, long fieldId, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;SampleResultDTO&gt;</returns>
        System.Threading.Tasks.Task<List<SampleResultDTO>> GetSampleResultsByJobIdAsync(long teamId, long jobId, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;SampleResultDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<SampleResultDTO>>> GetSampleResultsByJobIdWithHttpInfoAsync(long teamId, long jobId, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of SampleResultDTO</returns>
        System.Threading.Tasks.Task<SampleResultDTO> UpdateSampleResultAsync(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (SampleResultDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<SampleResultDTO>> UpdateSampleResultWithHttpInfoAsync(long teamId, long id, UpdateSampleResultDTO updateSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of SampleResultDTO</returns>
        System.Threading.Tasks.Task<SampleResultDTO> UpdateSampleResultWithDataShareAsync(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (SampleResultDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<SampleResultDTO>> UpdateSampleResultWithDataShareWithHttpInfoAsync(long teamId, long fieldId, long id, UpdateSampleResultDTO updateSampleResultDTO, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
