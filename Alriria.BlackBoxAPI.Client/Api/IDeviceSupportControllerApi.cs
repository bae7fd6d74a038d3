using System.Threading;
using System.Threading.Tasks;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IDeviceSupportControllerApi : IApiAccessor
    {
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>DeviceDTO</returns>
        DeviceDTO AddDevice(NewDeviceDTO newDeviceDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of DeviceDTO</returns>
        ApiResponse<DeviceDTO> AddDeviceWithHttpInfo(NewDeviceDTO newDeviceDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>DeviceDTO</returns>
        DeviceDTO UpdateDeviceModules(long deviceId, UpdateDeviceModulesDTO updateDeviceModulesDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of DeviceDTO</returns>
        ApiResponse<DeviceDTO> UpdateDeviceModulesWithHttpInfo(long deviceId, UpdateDeviceModulesDTO updateDeviceModulesDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of DeviceDTO</returns>
        System.Threading.Tasks.Task<DeviceDTO> AddDeviceAsync(NewDeviceDTO newDeviceDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (DeviceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<DeviceDTO>> AddDeviceWithHttpInfoAsync(NewDeviceDTO newDeviceDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of DeviceDTO</returns>
        System.Threading.Tasks.Task<DeviceDTO> UpdateDeviceModulesAsync(long deviceId, UpdateDeviceModulesDTO updateDeviceModulesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (DeviceDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<DeviceDTO>> UpdateDeviceModulesWithHttpInfoAsync(long deviceId, UpdateDeviceModulesDTO updateDeviceModulesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
    }
}
