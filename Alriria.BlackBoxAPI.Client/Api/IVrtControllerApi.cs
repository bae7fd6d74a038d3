/*
 * Declares the VR template operations, each scoped by both a companyId and a groupId. They cover
 * adding, deleting, fetching and updating a template by its id, and querying a page of a group's
 * templates. Each operation comes in four forms: body, ApiResponse wrapper, and Task-based
 * versions of both. The Configuration, base path and ExceptionFactory they rely on come from
 * IApiAccessor.
 */
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    public interface IVrtControllerApi : IApiAccessor
    {
        /// <summary>
        /// Every method takes companyId before groupId; since both are long, swapping them still
        /// compiles.
        /// </summary>
        VRTemplateDTO AddVRTemplate(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO);
        ApiResponse<VRTemplateDTO> AddVRTemplateWithHttpInfo(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO);
        /// <summary>
        /// Deletion takes a DeleteVRTemplateDTO body along with the three ids and returns a long,
        /// not the deleted VRTemplateDTO.
        /// </summary>
        long DeleteVRTemplate(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO);
        ApiResponse<long> DeleteVRTemplateWithHttpInfo(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO);
        VRTemplateDTO GetVRTemplateById(long companyId, long groupId, long id);
        ApiResponse<VRTemplateDTO> GetVRTemplateByIdWithHttpInfo(long companyId, long groupId, long id);
        /// <summary>
        /// nameSearch is optional and defaults to null; the Pageable argument selects which page
        /// the returned PageVRTemplateDTO holds.
        /// </summary>
        PageVRTemplateDTO QueryVRTemplatesByGroupId(long companyId, long groupId, Pageable pageable, string nameSearch = null);
        ApiResponse<PageVRTemplateDTO> QueryVRTemplatesByGroupIdWithHttpInfo(long companyId, long groupId, Pageable pageable, string nameSearch = null);
        /// <summary>
        /// Update takes the template's three ids and an UpdateVRTemplateDTO and returns the
        /// template as a VRTemplateDTO.
        /// </summary>
        VRTemplateDTO UpdateVRTemplate(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO);
        ApiResponse<VRTemplateDTO> UpdateVRTemplateWithHttpInfo(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO);

        System.Threading.Tasks.Task<VRTemplateDTO> AddVRTemplateAsync(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<VRTemplateDTO>> AddVRTemplateWithHttpInfoAsync(long companyId, long groupId, NewVRTemplateDTO newVRTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<long> DeleteVRTemplateAsync(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<long>> DeleteVRTemplateWithHttpInfoAsync(long companyId, long groupId, long id, DeleteVRTemplateDTO deleteVRTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<VRTemplateDTO> GetVRTemplateByIdAsync(long companyId, long groupId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<VRTemplateDTO>> GetVRTemplateByIdWithHttpInfoAsync(long companyId, long groupId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// nameSearch sits before the cancellation token, so passing a token by position requires a
        /// nameSearch value, null included, or a named argument.
        /// </summary>
        System.Threading.Tasks.Task<PageVRTemplateDTO> QueryVRTemplatesByGroupIdAsync(long companyId, long groupId, Pageable pageable, string nameSearch = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<PageVRTemplateDTO>> QueryVRTemplatesByGroupIdWithHttpInfoAsync(long companyId, long groupId, Pageable pageable, string nameSearch = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<VRTemplateDTO> UpdateVRTemplateAsync(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<VRTemplateDTO>> UpdateVRTemplateWithHttpInfoAsync(long companyId, long groupId, long id, UpdateVRTemplateDTO updateVRTemplateDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
    }
}
