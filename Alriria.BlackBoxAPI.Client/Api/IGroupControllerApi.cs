using System.Linq;
using System.IO;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IGroupControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// A new group is added.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newGroupDTO"></param>
        /// <returns>GroupDTO</returns>
        GroupDTO AddGroup(long companyId, NewGroupDTO newGroupDTO);

        /// <summary>
        /// A new group is added.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newGroupDTO"></param>
        /// <returns>ApiResponse of GroupDTO</returns>
        ApiResponse<GroupDTO> AddGroupWithHttpInfo(long companyId, NewGroupDTO newGroupDTO);
        /// <summary>
        /// A check to determine whether the group can be deleted depending on if it is the default group, rooted at the default group, or has user permissions.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="deleteGroupDTO"></param>
        /// <returns>bool</returns>
        bool CanDeleteGroup(long groupId, DeleteGroupDTO deleteGroupDTO);

        /// <summary>
        /// A check to determine whether the group can be deleted depending on if it is the default group, rooted at the default group, or has user permissions.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="deleteGroupDTO"></param>
        /// <returns>ApiResponse of bool</returns>
        ApiResponse<bool> CanDeleteGroupWithHttpInfo(long groupId, DeleteGroupDTO deleteGroupDTO);
        /// <summary>
        /// A group is deleted
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="deleteGroupDTO"></param>
        /// <returns>long</returns>
        long DeleteGroup(long groupId, DeleteGroupDTO deleteGroupDTO);

        /// <summary>
        /// A group is deleted
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="deleteGroupDTO"></param>
        /// <returns>ApiResponse of long</returns>
        ApiResponse<long> DeleteGroupWithHttpInfo(long groupId, DeleteGroupDTO deleteGroupDTO);
        /// <summary>
        /// Deletes the logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>bool</returns>
        bool DeleteGroupLogo(long groupId);

        /// <summary>
        /// Deletes the logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of bool</returns>
        ApiResponse<bool> DeleteGroupLogoWithHttpInfo(long groupId);
        /// <summary>
        /// A group is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>GroupDTO</returns>
        GroupDTO GetGroupById(long groupId);

        /// <summary>
        /// A group is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of GroupDTO</returns>
        ApiResponse<GroupDTO> GetGroupByIdWithHttpInfo(long groupId);
        /// <summary>
        /// Gets the logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>string</returns>
        string GetGroupLogo(long groupId);

        /// <summary>
        /// Gets the logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> GetGroupLogoWithHttpInfo(long groupId);
        /// <summary>
        /// Gets the settings for the given group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>GroupSettingsDTO</returns>
        GroupSettingsDTO GetGroupSettings(long groupId);

        /// <summary>
        /// Gets the settings for the given group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of GroupSettingsDTO</returns>
        ApiResponse<GroupSettingsDTO> GetGroupSettingsWithHttpInfo(long groupId);
        /// <summary>
        /// The groups are returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="pageable"></param>
        /// <returns>PageGroupDTO</returns>
        PageGroupDTO GetGroupsForCompany(long companyId, Pageable pageable);

        /// <summary>
        /// The groups are returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="pageable"></param>
        /// <returns>ApiResponse of PageGroupDTO</returns>
        ApiResponse<PageGroupDTO> GetGroupsForCompanyWithHttpInfo(long companyId, Pageable pageable);
        /// <summary>
        /// A Group with its Metadata - Used for Storybook Testing.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>MetadataDTO</returns>
        MetadataDTO GetMetadataForGroup(long groupId);

        /// <summary>
        /// A Group with its Metadata - Used for Storybook Testing.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <returns>ApiResponse of MetadataDTO</returns>
        ApiResponse<MetadataDTO> GetMetadataForGroupWithHttpInfo(long groupId);
        /// <summary>
        /// Transfers licences from one group to another
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newGroupId"></param>
        /// <param name="fromGroup"></param>
        /// <param name="transferGroupLicencesDTO"></param>
        /// <returns>GroupDTO</returns>
        GroupDTO TransferGroupLicences(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO);

        /// <summary>
        /// Transfers licences from one group to another
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newGroupId"></param>
        /// <param name="fromGroup"></param>
        /// <param name="transferGroupLicencesDTO"></param>
        /// <returns>ApiResponse of GroupDTO</returns>
        ApiResponse<GroupDTO> TransferGroupLicencesWithHttpInfo(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO);
        /// <summary>
        /// An existing group is updated.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="updateGroupDTO"></param>
        /// <returns>GroupDTO</returns>
        GroupDTO UpdateGroup(long groupId, UpdateGroupDTO updateGroupDTO);

        /// <summary>
        /// An existing group is updated.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="updateGroupDTO"></param>
        /// <returns>ApiResponse of GroupDTO</returns>
        ApiResponse<GroupDTO> UpdateGroupWithHttpInfo(long groupId, UpdateGroupDTO updateGroupDTO);
        /// <summary>
        /// Saves a logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="file"></param>
        /// <returns>string</returns>
        string UpdateGroupLogo(long groupId, System.IO.Stream file);

        /// <summary>
        /// Saves a logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="file"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> UpdateGroupLogoWithHttpInfo(long groupId, System.IO.Stream file);
        /// <summary>
        /// Updates the settings for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="updateGroupSettingsDTO"></param>
        /// <returns>GroupSettingsDTO</returns>
        GroupSettingsDTO UpdateGroupSettings(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO);

        /// <summary>
        /// Updates the settings for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="updateGroupSettingsDTO"></param>
        /// <returns>ApiResponse of GroupSettingsDTO</returns>
        ApiResponse<GroupSettingsDTO> UpdateGroupSettingsWithHttpInfo(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// A new group is added.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newGroupDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of GroupDTO</returns>
        System.Threading.Tasks.Task<GroupDTO> AddGroupAsync(long companyId, NewGroupDTO newGroupDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A new group is added.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newGroupDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (GroupDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<GroupDTO>> AddGroupWithHttpInfoAsync(long companyId, NewGroupDTO newGroupDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A check to determine whether the group can be deleted depending on if it is the default group, rooted at the default group, or has user permissions.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="deleteGroupDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of bool</returns>
        System.Threading.Tasks.Task<bool> CanDeleteGroupAsync(long groupId, DeleteGroupDTO deleteGroupDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A check to determine whether the group can be deleted depending on if it is the default group, rooted at the default group, or has user permissions.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="deleteGroupDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (bool)</returns>
        System.Threading.Tasks.Task<ApiResponse<bool>> CanDeleteGroupWithHttpInfoAsync(long groupId, DeleteGroupDTO deleteGroupDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A group is deleted
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="deleteGroupDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of long</returns>
        System.Threading.Tasks.Task<long> DeleteGroupAsync(long groupId, DeleteGroupDTO deleteGroupDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A group is deleted
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="deleteGroupDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (long)</returns>
        System.Threading.Tasks.Task<ApiResponse<long>> DeleteGroupWithHttpInfoAsync(long groupId, DeleteGroupDTO deleteGroupDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Deletes the logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of bool</returns>
        System.Threading.Tasks.Task<bool> DeleteGroupLogoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Deletes the logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (bool)</returns>
        System.Threading.Tasks.Task<ApiResponse<bool>> DeleteGroupLogoWithHttpInfoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A group is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of GroupDTO</returns>
        System.Threading.Tasks.Task<GroupDTO> GetGroupByIdAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A group is returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (GroupDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<GroupDTO>> GetGroupByIdWithHttpInfoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Gets the logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> GetGroupLogoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Gets the logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> GetGroupLogoWithHttpInfoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Gets the settings for the given group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of GroupSettingsDTO</returns>
        System.Threading.Tasks.Task<GroupSettingsDTO> GetGroupSettingsAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Gets the settings for the given group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (GroupSettingsDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<GroupSettingsDTO>> GetGroupSettingsWithHttpInfoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// The groups are returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="pageable"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of PageGroupDTO</returns>
        System.Threading.Tasks.Task<PageGroupDTO> GetGroupsForCompanyAsync(long companyId, Pageable pageable, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// The groups are returned
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="pageable"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (PageGroupDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<PageGroupDTO>> GetGroupsForCompanyWithHttpInfoAsync(long companyId, Pageable pageable, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// A Group with its Metadata - Used for Storybook Testing.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of MetadataDTO</returns>
        System.Threading.Tasks.Task<MetadataDTO> GetMetadataForGroupAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// A Group with its Metadata - Used for Storybook Testing.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (MetadataDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<MetadataDTO>> GetMetadataForGroupWithHttpInfoAsync(long groupId, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Transfers licences from one group to another
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newGroupId"></param>
        /// <param name="fromGroup"></param>
        /// <param name="transferGroupLicencesDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of GroupDTO</returns>
        System.Threading.Tasks.Task<GroupDTO> TransferGroupLicencesAsync(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Transfers licences from one group to another
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="companyId"></param>
        /// <param name="newGroupId"></param>
        /// <param name="fromGroup"></param>
        /// <param name="transferGroupLicencesDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (GroupDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<GroupDTO>> TransferGroupLicencesWithHttpInfoAsync(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// An existing group is updated.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="updateGroupDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of GroupDTO</returns>
        System.Threading.Tasks.Task<GroupDTO> UpdateGroupAsync(long groupId, UpdateGroupDTO updateGroupDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// An existing group is updated.
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="updateGroupDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (GroupDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<GroupDTO>> UpdateGroupWithHttpInfoAsync(long groupId, UpdateGroupDTO updateGroupDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Saves a logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="file"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> UpdateGroupLogoAsync(long groupId, System.IO.Stream file, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Saves a logo for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="file"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> UpdateGroupLogoWithHttpInfoAsync(long groupId, System.IO.Stream file, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        /// <summary>
        /// Updates the settings for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="updateGroupSettingsDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of GroupSettingsDTO</returns>
        System.Threading.Tasks.Task<GroupSettingsDTO> UpdateGroupSettingsAsync(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));

        /// <summary>
        /// Updates the settings for the group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId"></param>
        /// <param name="updateGroupSettingsDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (GroupSettingsDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<GroupSettingsDTO>> UpdateGroupSettingsWithHttpInfoAsync(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO, System.Threading.CancellationToken cancellationToken = default(global::System.Threading.CancellationToken));
        #endregion Asynchronous Operations
    }
}
