using System;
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
    public interface IReportSummaryControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ReportSummaryDTO</returns>
        ReportSummaryDTO AddReportSummary(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of ReportSummaryDTO</returns>
        ApiResponse< ReportSummaryDTO > AddReportSummaryWithHttpInfo(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ReportSummaryDTO</returns>
        ReportSummaryDTO AddReportSummaryWithDataShare(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of ReportSummaryDTO</returns>
        ApiResponse< ReportSummaryDTO > AddReportSummaryWithDataShareWithHttpInfo(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>List&lt;ReportSummaryDTO&gt;</returns>
        List<ReportSummaryDTO> GetReportSummaries(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of List&lt;ReportSummaryDTO&gt;</returns>
        ApiResponse< List<ReportSummaryDTO> > GetReportSummariesWithHttpInfo(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ReportSummaryDTO</returns>
        ReportSummaryDTO GetReportSummaryByResultTestItem(long teamId, long resultTestItemId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of ReportSummaryDTO</returns>
        ApiResponse< ReportSummaryDTO > GetReportSummaryByResultTestItemWithHttpInfo(long teamId, long resultTestItemId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ReportSummaryDTO</returns>
        ReportSummaryDTO GetReportSummaryByResultTestItemWithDataShare(long teamId, long fieldId, long resultTestItemId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of ReportSummaryDTO</returns>
        ApiResponse< ReportSummaryDTO > GetReportSummaryByResultTestItemWithDataShareWithHttpInfo(long teamId, long fieldId, long resultTestItemId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>Object</returns>
        System.Object GetVRTSummaryByJobId(long teamId, long jobId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of Object</returns>
        ApiResponse<Object> GetVRTSummaryByJobIdWithHttpInfo(long teamId, long jobId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ReportSummaryDTO</returns>
        ReportSummaryDTO UpdateReportSummary(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of ReportSummaryDTO</returns>
        ApiResponse< ReportSummaryDTO > UpdateReportSummaryWithHttpInfo(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ReportSummaryDTO</returns>
        ReportSummaryDTO UpdateReportSummaryWithDataShare(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of ReportSummaryDTO</returns>
        ApiResponse< ReportSummaryDTO > UpdateReportSummaryWithDataShareWithHttpInfo(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>Object</returns>
        System.Object UpdateVRTSummaryValues(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of Object</returns>
        ApiResponse<Object> UpdateVRTSummaryValuesWithHttpInfo(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ReportSummaryDTO</returns>
        System.Threading.Tasks.Task<ReportSummaryDTO> AddReportSummaryAsync(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ReportSummaryDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ReportSummaryDTO>> AddReportSummaryWithHttpInfoAsync(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ReportSummaryDTO</returns>
        System.Threading.Tasks.Task<ReportSummaryDTO> AddReportSummaryWithDataShareAsync(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ReportSummaryDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ReportSummaryDTO>> AddReportSummaryWithDataShareWithHttpInfoAsync(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;ReportSummaryDTO&gt;</returns>
        System.Threading.Tasks.Task<List<ReportSummaryDTO>> GetReportSummariesAsync(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;ReportSummaryDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<ReportSummaryDTO>>> GetReportSummariesWithHttpInfoAsync(long teamId, long farmId, List<long> testItemId, DateTime startDate, DateTime endDate, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ReportSummaryDTO</returns>
        System.Threading.Tasks.Task<ReportSummaryDTO> GetReportSummaryByResultTestItemAsync(long teamId, long resultTestItemId, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ReportSummaryDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ReportSummaryDTO>> GetReportSummaryByResultTestItemWithHttpInfoAsync(long teamId, long resultTestItemId, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ReportSummaryDTO</returns>
        System.Threading.Tasks.Task<ReportSummaryDTO> GetReportSummaryByResultTestItemWithDataShareAsync(long teamId, long fieldId, long resultTestItemId, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ReportSummaryDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ReportSummaryDTO>> GetReportSummaryByResultTestItemWithDataShareWithHttpInfoAsync(long teamId, long fieldId, long resultTestItemId, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of Object</returns>
        System.Threading.Tasks.Task<System.Object> GetVRTSummaryByJobIdAsync(long teamId, long jobId, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (Object)</returns>
        System.Threading.Tasks.Task<ApiResponse<Object>> GetVRTSummaryByJobIdWithHttpInfoAsync(long teamId, long jobId, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ReportSummaryDTO</returns>
        System.Threading.Tasks.Task<ReportSummaryDTO> UpdateReportSummaryAsync(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ReportSummaryDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ReportSummaryDTO>> UpdateReportSummaryWithHttpInfoAsync(long teamId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ReportSummaryDTO</returns>
        System.Threading.Tasks.Task<ReportSummaryDTO> UpdateReportSummaryWithDataShareAsync(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (ReportSummaryDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<ReportSummaryDTO>> UpdateReportSummaryWithDataShareWithHttpInfoAsync(long teamId, long fieldId, long resultTestItemId, NewReportSummaryDTO newReportSummaryDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of Object</returns>
        System.Threading.Tasks.Task<System.Object> UpdateVRTSummaryValuesAsync(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (Object)</returns>
        System.Threading.Tasks.Task<ApiResponse<Object>> UpdateVRTSummaryValuesWithHttpInfoAsync(long teamId, long fieldId, long vrtSummaryId, UpdateVRTSummaryDTO updateVRTSummaryDTO, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
