using System.Threading;
using System.Threading.Tasks;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IDeviceControllerApi : IApiAccessor
    {
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>bool</returns>
        bool CanSyncFieldNoteDevice(string androidId, long companyId);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of bool</returns>
        ApiResponse<bool> CanSyncFieldNoteDeviceWithHttpInfo(string androidId, long companyId);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>DeviceDTO</returns>
        DeviceDTO GetDeviceByQuery(string value, string valueType, string deviceType);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of DeviceDTO</returns>
        ApiResponse<DeviceDTO> GetDeviceByQueryWithHttpInfo(string value, string valueType, string deviceType);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>DeviceDTO</returns>
        DeviceDTO RegisterFieldNote(long companyId, NewFieldNoteDeviceDTO newFieldNoteDeviceDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of DeviceDTO</returns>
        ApiResponse<DeviceDTO> RegisterFieldNoteWithHttpInfo(long companyId, NewFieldNoteDeviceDTO newFieldNoteDeviceDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of bool</returns>
        System.Threading.Tasks.Task<bool> CanSyncFieldNoteDeviceAsync(string androidId, long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (bool)</returns>
        System.Threading.Tasks.Task<ApiResponse<bool>> CanSyncFieldNoteDeviceWithHttpInfoAsync(string androidId, long companyId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of DeviceDTO</returns>
        System.Threading.Tasks.Task<DeviceDTO> GetDeviceByQueryAsync(string value, string valueType, string deviceType, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (DeviceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<DeviceDTO>> GetDeviceByQueryWithHttpInfoAsync(string value, string valueType, string deviceType, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of DeviceDTO</returns>
        System.Threading.Tasks.Task<DeviceDTO> RegisterFieldNoteAsync(long companyId, NewFieldNoteDeviceDTO newFieldNoteDeviceDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (DeviceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<DeviceDTO>> RegisterFieldNoteWithHttpInfoAsync(long companyId, NewFieldNoteDeviceDTO newFieldNoteDeviceDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
    }
}
