/*
 * Declares the vehicle operations: adding, deleting, fetching and updating one vehicle, and
 * listing the vehicles of a group. Every operation is addressed by groupId, and the single-vehicle
 * ones add a vehicleId, so a vehicle is always named together with its group. Each call has plain,
 * ApiResponse-wrapped and Task-based forms, and IApiAccessor supplies the Configuration and
 * exception hook they share.
 */
using System.Collections.Generic;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    public interface IVehicleControllerApi : IApiAccessor
    {
        VehicleDTO AddVehicle(long groupId, NewVehicleDTO newVehicleDTO);
        ApiResponse<VehicleDTO> AddVehicleWithHttpInfo(long groupId, NewVehicleDTO newVehicleDTO);
        /// <summary>
        /// Deleting takes a DeleteVehicleDTO body besides both ids and returns a VehicleDTO,
        /// whereas team and VR template deletions return a long.
        /// </summary>
        VehicleDTO DeleteVehicle(long groupId, long vehicleId, DeleteVehicleDTO deleteVehicleDTO);
        ApiResponse<VehicleDTO> DeleteVehicleWithHttpInfo(long groupId, long vehicleId, DeleteVehicleDTO deleteVehicleDTO);
        VehicleDTO GetVehicleById(long groupId, long vehicleId);
        ApiResponse<VehicleDTO> GetVehicleByIdWithHttpInfo(long groupId, long vehicleId);
        /// <summary>
        /// Returns the whole group as a List&lt;VehicleDTO&gt; with no Pageable argument, unlike
        /// the paged team and VR template queries.
        /// </summary>
        List<VehicleDTO> GetVehiclesByGroupId(long groupId);
        ApiResponse<List<VehicleDTO>> GetVehiclesByGroupIdWithHttpInfo(long groupId);
        /// <summary>
        /// Update needs both ids and an UpdateVehicleDTO, and returns the vehicle as a VehicleDTO.
        /// </summary>
        VehicleDTO UpdateVehicle(long groupId, long vehicleId, UpdateVehicleDTO updateVehicleDTO);
        ApiResponse<VehicleDTO> UpdateVehicleWithHttpInfo(long groupId, long vehicleId, UpdateVehicleDTO updateVehicleDTO);

        /// <summary>
        /// Async forms end with a cancellation token defaulting to CancellationToken.None, so
        /// omitting it gives a call that cannot be cancelled.
        /// </summary>
        System.Threading.Tasks.Task<VehicleDTO> AddVehicleAsync(long groupId, NewVehicleDTO newVehicleDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<VehicleDTO>> AddVehicleWithHttpInfoAsync(long groupId, NewVehicleDTO newVehicleDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<VehicleDTO> DeleteVehicleAsync(long groupId, long vehicleId, DeleteVehicleDTO deleteVehicleDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<VehicleDTO>> DeleteVehicleWithHttpInfoAsync(long groupId, long vehicleId, DeleteVehicleDTO deleteVehicleDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<VehicleDTO> GetVehicleByIdAsync(long groupId, long vehicleId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<VehicleDTO>> GetVehicleByIdWithHttpInfoAsync(long groupId, long vehicleId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<List<VehicleDTO>> GetVehiclesByGroupIdAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<List<VehicleDTO>>> GetVehiclesByGroupIdWithHttpInfoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<VehicleDTO> UpdateVehicleAsync(long groupId, long vehicleId, UpdateVehicleDTO updateVehicleDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<VehicleDTO>> UpdateVehicleWithHttpInfoAsync(long groupId, long vehicleId, UpdateVehicleDTO updateVehicleDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
    }
}
