/*
 * Exposes the group endpoints of the remote API as typed methods. These cover creating, reading,
 * updating and deleting groups, asking whether a delete is allowed, handling a group's logo,
 * settings and metadata, paging through a company's groups and moving licences between groups.
 * Each operation has a private builder that creates a new request through Configuration.ApiClient
 * and attaches its path, query, body or file values. Four public forms then run that request:
 * blocking or async, each returning either just the body or the full ApiResponse. Configuration
 * and ExceptionFactory are read on every call, so assigning new ones changes where later calls go
 * and how their errors are raised.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public partial class GroupControllerApi : IGroupControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="GroupControllerApi"/> class on the default configuration.
        /// </summary>
        public GroupControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="GroupControllerApi"/> class with its own base path.
        /// </summary>
        public GroupControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="GroupControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public GroupControllerApi(Configuration configuration)
        {
            // Passing null, as the parameterless constructor does, selects Configuration.Default,
            // so all such instances share that object; the base-path constructor instead builds a
            // separate Configuration for its instance.
            Configuration = configuration ?? Configuration.Default;
            // This is only the starting hook: the helpers below pass the ExceptionFactory property
            // at call time, so a factory assigned later replaces it for every later request.
            ExceptionFactory = Configuration.DefaultExceptionFactory;
        }

        /// <summary>
        /// Gets or sets the configuration object
        /// </summary>
        public Configuration Configuration { get; set; }

        /// <summary>
        /// Provides a factory method hook for the creation of exceptions.
        /// </summary>
        public ExceptionFactory ExceptionFactory { get; set; }

        /// <summary>
        /// Gets the base path of the API client.
        /// </summary>
        public String GetBasePath()
        {
            // Reflects the ApiClient of the Configuration currently assigned, so it changes if the
            // Configuration property is replaced after construction.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// The single entry point for request creation in this class; body stays null for the GET
        /// and logo calls, which send no serialized object.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// The operation name string given here is passed to ApiClient together with the request
        /// and the current ExceptionFactory, so each public method supplies its own name.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// Same flow as Execute but returns a task; the cancellation token is forwarded unchanged
        /// to ApiClient.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Groups are created under a company route, while most other operations below address a
        /// group directly by groupId.
        /// </summary>
        private IRestRequest AddGroupRequest(long companyId, NewGroupDTO newGroupDTO)
            => NewRequest(Method.POST, "/api/companies/{companyId}/groups", newGroupDTO)
                .Path("companyId", companyId);
        public GroupDTO AddGroup(long companyId, NewGroupDTO newGroupDTO)
            => AddGroupWithHttpInfo(companyId, newGroupDTO).Data;
        public ApiResponse<GroupDTO> AddGroupWithHttpInfo(long companyId, NewGroupDTO newGroupDTO)
            => Execute<GroupDTO>("AddGroup", AddGroupRequest(companyId, newGroupDTO));
        public async Task<GroupDTO> AddGroupAsync(long companyId, NewGroupDTO newGroupDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<GroupDTO>("AddGroup", AddGroupRequest(companyId, newGroupDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<GroupDTO>> AddGroupWithHttpInfoAsync(long companyId, NewGroupDTO newGroupDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<GroupDTO>("AddGroup", AddGroupRequest(companyId, newGroupDTO), cancellationToken);

        /// <summary>
        /// The check is a POST to a separate can-delete route and carries the same DeleteGroupDTO
        /// body that DeleteGroup sends, so a caller can ask first with exactly the data it will
        /// delete with.
        /// </summary>
        private IRestRequest CanDeleteGroupRequest(long groupId, DeleteGroupDTO deleteGroupDTO)
            => NewRequest(Method.POST, "/api/groups/{groupId}/can-delete", deleteGroupDTO)
                .Path("groupId", groupId);
        /// <summary>
        /// The answer comes back as the deserialized bool body of the response.
        /// </summary>
        public bool CanDeleteGroup(long groupId, DeleteGroupDTO deleteGroupDTO)
            => CanDeleteGroupWithHttpInfo(groupId, deleteGroupDTO).Data;
        public ApiResponse<bool> CanDeleteGroupWithHttpInfo(long groupId, DeleteGroupDTO deleteGroupDTO)
            => Execute<bool>("CanDeleteGroup", CanDeleteGroupRequest(groupId, deleteGroupDTO));
        public async Task<bool> CanDeleteGroupAsync(long groupId, DeleteGroupDTO deleteGroupDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("CanDeleteGroup", CanDeleteGroupRequest(groupId, deleteGroupDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> CanDeleteGroupWithHttpInfoAsync(long groupId, DeleteGroupDTO deleteGroupDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("CanDeleteGroup", CanDeleteGroupRequest(groupId, deleteGroupDTO), cancellationToken);

        /// <summary>
        /// Sends a DELETE that still carries a JSON body, the DeleteGroupDTO, in addition to the
        /// groupId in the path.
        /// </summary>
        private IRestRequest DeleteGroupRequest(long groupId, DeleteGroupDTO deleteGroupDTO)
            => NewRequest(Method.DELETE, "/api/groups/{groupId}", deleteGroupDTO)
                .Path("groupId", groupId);
        /// <summary>
        /// The result is read as a long taken from the response body, not as a group object.
        /// </summary>
        public long DeleteGroup(long groupId, DeleteGroupDTO deleteGroupDTO)
            => DeleteGroupWithHttpInfo(groupId, deleteGroupDTO).Data;
        public ApiResponse<long> DeleteGroupWithHttpInfo(long groupId, DeleteGroupDTO deleteGroupDTO)
            => Execute<long>("DeleteGroup", DeleteGroupRequest(groupId, deleteGroupDTO));
        public async Task<long> DeleteGroupAsync(long groupId, DeleteGroupDTO deleteGroupDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteGroup", DeleteGroupRequest(groupId, deleteGroupDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteGroupWithHttpInfoAsync(long groupId, DeleteGroupDTO deleteGroupDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteGroup", DeleteGroupRequest(groupId, deleteGroupDTO), cancellationToken);

        /// <summary>
        /// The logo endpoints share the /logo route and differ only by verb: GET reads the logo,
        /// PUT replaces it and DELETE removes it.
        /// </summary>
        private IRestRequest DeleteGroupLogoRequest(long groupId)
            => NewRequest(Method.DELETE, "/api/groups/{groupId}/logo")
                .Path("groupId", groupId);
        public bool DeleteGroupLogo(long groupId)
            => DeleteGroupLogoWithHttpInfo(groupId).Data;
        public ApiResponse<bool> DeleteGroupLogoWithHttpInfo(long groupId)
            => Execute<bool>("DeleteGroupLogo", DeleteGroupLogoRequest(groupId));
        public async Task<bool> DeleteGroupLogoAsync(long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("DeleteGroupLogo", DeleteGroupLogoRequest(groupId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> DeleteGroupLogoWithHttpInfoAsync(long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("DeleteGroupLogo", DeleteGroupLogoRequest(groupId), cancellationToken);

        /// <summary>
        /// Fetches the group by its own id, without the companyId that the create and list routes
        /// need.
        /// </summary>
        private IRestRequest GetGroupByIdRequest(long groupId)
            => NewRequest(Method.GET, "/api/groups/{groupId}")
                .Path("groupId", groupId);
        public GroupDTO GetGroupById(long groupId)
            => GetGroupByIdWithHttpInfo(groupId).Data;
        public ApiResponse<GroupDTO> GetGroupByIdWithHttpInfo(long groupId)
            => Execute<GroupDTO>("GetGroupById", GetGroupByIdRequest(groupId));
        public async Task<GroupDTO> GetGroupByIdAsync(long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<GroupDTO>("GetGroupById", GetGroupByIdRequest(groupId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<GroupDTO>> GetGroupByIdWithHttpInfoAsync(long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<GroupDTO>("GetGroupById", GetGroupByIdRequest(groupId), cancellationToken);

        /// <summary>
        /// The logo is returned as a string body; nothing here converts it into bytes or an image.
        /// </summary>
        private IRestRequest GetGroupLogoRequest(long groupId)
            => NewRequest(Method.GET, "/api/groups/{groupId}/logo")
                .Path("groupId", groupId);
        public string GetGroupLogo(long groupId)
            => GetGroupLogoWithHttpInfo(groupId).Data;
        public ApiResponse<string> GetGroupLogoWithHttpInfo(long groupId)
            => Execute<string>("GetGroupLogo", GetGroupLogoRequest(groupId));
        public async Task<string> GetGroupLogoAsync(long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("GetGroupLogo", GetGroupLogoRequest(groupId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> GetGroupLogoWithHttpInfoAsync(long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("GetGroupLogo", GetGroupLogoRequest(groupId), cancellationToken);

        /// <summary>
        /// Settings live on their own /settings sub-route and come back as GroupSettingsDTO,
        /// separate from the GroupDTO returned by GetGroupById.
        /// </summary>
        private IRestRequest GetGroupSettingsRequest(long groupId)
            => NewRequest(Method.GET, "/api/groups/{groupId}/settings")
                .Path("groupId", groupId);
        public GroupSettingsDTO GetGroupSettings(long groupId)
            => GetGroupSettingsWithHttpInfo(groupId).Data;
        public ApiResponse<GroupSettingsDTO> GetGroupSettingsWithHttpInfo(long groupId)
            => Execute<GroupSettingsDTO>("GetGroupSettings", GetGroupSettingsRequest(groupId));
        public async Task<GroupSettingsDTO> GetGroupSettingsAsync(long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<GroupSettingsDTO>("GetGroupSettings", GetGroupSettingsRequest(groupId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<GroupSettingsDTO>> GetGroupSettingsWithHttpInfoAsync(long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<GroupSettingsDTO>("GetGroupSettings", GetGroupSettingsRequest(groupId), cancellationToken);

        /// <summary>
        /// The page request is attached as one query value named pageable, added next to the
        /// companyId path value; the result is a PageGroupDTO holding one page of groups.
        /// </summary>
        private IRestRequest GetGroupsForCompanyRequest(long companyId, Pageable pageable)
            => NewRequest(Method.GET, "/api/companies/{companyId}/groups")
                .Path("companyId", companyId).Query("pageable", pageable);
        public PageGroupDTO GetGroupsForCompany(long companyId, Pageable pageable)
            => GetGroupsForCompanyWithHttpInfo(companyId, pageable).Data;
        public ApiResponse<PageGroupDTO> GetGroupsForCompanyWithHttpInfo(long companyId, Pageable pageable)
            => Execute<PageGroupDTO>("GetGroupsForCompany", GetGroupsForCompanyRequest(companyId, pageable));
        public async Task<PageGroupDTO> GetGroupsForCompanyAsync(long companyId, Pageable pageable, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PageGroupDTO>("GetGroupsForCompany", GetGroupsForCompanyRequest(companyId, pageable), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PageGroupDTO>> GetGroupsForCompanyWithHttpInfoAsync(long companyId, Pageable pageable, CancellationToken cancellationToken = default)
            => ExecuteAsync<PageGroupDTO>("GetGroupsForCompany", GetGroupsForCompanyRequest(companyId, pageable), cancellationToken);

        /// <summary>
        /// Metadata is read from a separate /metadata sub-route as MetadataDTO.
        /// </summary>
        private IRestRequest GetMetadataForGroupRequest(long groupId)
            => NewRequest(Method.GET, "/api/groups/{groupId}/metadata")
                .Path("groupId", groupId);
        public MetadataDTO GetMetadataForGroup(long groupId)
            => GetMetadataForGroupWithHttpInfo(groupId).Data;
        public ApiResponse<MetadataDTO> GetMetadataForGroupWithHttpInfo(long groupId)
            => Execute<MetadataDTO>("GetMetadataForGroup", GetMetadataForGroupRequest(groupId));
        public async Task<MetadataDTO> GetMetadataForGroupAsync(long groupId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<MetadataDTO>("GetMetadataForGroup", GetMetadataForGroupRequest(groupId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<MetadataDTO>> GetMetadataForGroupWithHttpInfoAsync(long groupId, CancellationToken cancellationToken = default)
            => ExecuteAsync<MetadataDTO>("GetMetadataForGroup", GetMetadataForGroupRequest(groupId), cancellationToken);

        /// <summary>
        /// The target group is a path value and the source group a query value, so transferring
        /// from group 4 to group 9 in company 2 fills /api/companies/2/groups/9/licences and adds
        /// fromGroup 4 as a query value, with the DTO as the body.
        /// </summary>
        private IRestRequest TransferGroupLicencesRequest(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO)
            => NewRequest(Method.PUT, "/api/companies/{companyId}/groups/{newGroupId}/licences", transferGroupLicencesDTO)
                .Path("companyId", companyId).Path("newGroupId", newGroupId).Query("fromGroup", fromGroup);
        /// <summary>
        /// Returns the GroupDTO sent back by the server after the transfer, as the blocking form.
        /// </summary>
        public GroupDTO TransferGroupLicences(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO)
            => TransferGroupLicencesWithHttpInfo(companyId, newGroupId, fromGroup, transferGroupLicencesDTO).Data;
        public ApiResponse<GroupDTO> TransferGroupLicencesWithHttpInfo(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO)
            => Execute<GroupDTO>("TransferGroupLicences", TransferGroupLicencesRequest(companyId, newGroupId, fromGroup, transferGroupLicencesDTO));
        public async Task<GroupDTO> TransferGroupLicencesAsync(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<GroupDTO>("TransferGroupLicences", TransferGroupLicencesRequest(companyId, newGroupId, fromGroup, transferGroupLicencesDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<GroupDTO>> TransferGroupLicencesWithHttpInfoAsync(long companyId, long newGroupId, long fromGroup, TransferGroupLicencesDTO transferGroupLicencesDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<GroupDTO>("TransferGroupLicences", TransferGroupLicencesRequest(companyId, newGroupId, fromGroup, transferGroupLicencesDTO), cancellationToken);

        /// <summary>
        /// Sends a PUT of the UpdateGroupDTO to the group's own route and expects the updated
        /// GroupDTO back.
        /// </summary>
        private IRestRequest UpdateGroupRequest(long groupId, UpdateGroupDTO updateGroupDTO)
            => NewRequest(Method.PUT, "/api/groups/{groupId}", updateGroupDTO)
                .Path("groupId", groupId);
        public GroupDTO UpdateGroup(long groupId, UpdateGroupDTO updateGroupDTO)
            => UpdateGroupWithHttpInfo(groupId, updateGroupDTO).Data;
        public ApiResponse<GroupDTO> UpdateGroupWithHttpInfo(long groupId, UpdateGroupDTO updateGroupDTO)
            => Execute<GroupDTO>("UpdateGroup", UpdateGroupRequest(groupId, updateGroupDTO));
        public async Task<GroupDTO> UpdateGroupAsync(long groupId, UpdateGroupDTO updateGroupDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<GroupDTO>("UpdateGroup", UpdateGroupRequest(groupId, updateGroupDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<GroupDTO>> UpdateGroupWithHttpInfoAsync(long groupId, UpdateGroupDTO updateGroupDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<GroupDTO>("UpdateGroup", UpdateGroupRequest(groupId, updateGroupDTO), cancellationToken);

        /// <summary>
        /// No body object is passed to NewRequest; the stream is attached as a file part under the
        /// name "file". Nothing here disposes the stream, so the caller owns it and should keep it
        /// readable until the call completes.
        /// </summary>
        private IRestRequest UpdateGroupLogoRequest(long groupId, System.IO.Stream file)
            => NewRequest(Method.PUT, "/api/groups/{groupId}/logo")
                .Path("groupId", groupId).File("file", file);
        /// <summary>
        /// Returns the string body the server sends back after the upload.
        /// </summary>
        public string UpdateGroupLogo(long groupId, System.IO.Stream file)
            => UpdateGroupLogoWithHttpInfo(groupId, file).Data;
        public ApiResponse<string> UpdateGroupLogoWithHttpInfo(long groupId, System.IO.Stream file)
            => Execute<string>("UpdateGroupLogo", UpdateGroupLogoRequest(groupId, file));
        /// <summary>
        /// The stream is read while the request runs, so with this async form it must stay open
        /// until the returned task finishes.
        /// </summary>
        public async Task<string> UpdateGroupLogoAsync(long groupId, System.IO.Stream file, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("UpdateGroupLogo", UpdateGroupLogoRequest(groupId, file), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<string>> UpdateGroupLogoWithHttpInfoAsync(long groupId, System.IO.Stream file, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("UpdateGroupLogo", UpdateGroupLogoRequest(groupId, file), cancellationToken);

        /// <summary>
        /// Sends a PUT of the settings DTO to the same /settings route that GetGroupSettings reads,
        /// and returns the resulting GroupSettingsDTO.
        /// </summary>
        private IRestRequest UpdateGroupSettingsRequest(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO)
            => NewRequest(Method.PUT, "/api/groups/{groupId}/settings", updateGroupSettingsDTO)
                .Path("groupId", groupId);
        public GroupSettingsDTO UpdateGroupSettings(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO)
            => UpdateGroupSettingsWithHttpInfo(groupId, updateGroupSettingsDTO).Data;
        public ApiResponse<GroupSettingsDTO> UpdateGroupSettingsWithHttpInfo(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO)
            => Execute<GroupSettingsDTO>("UpdateGroupSettings", UpdateGroupSettingsRequest(groupId, updateGroupSettingsDTO));
        public async Task<GroupSettingsDTO> UpdateGroupSettingsAsync(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<GroupSettingsDTO>("UpdateGroupSettings", UpdateGroupSettingsRequest(groupId, updateGroupSettingsDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Like the other WithHttpInfoAsync forms, this returns ExecuteAsync's task directly, so
        /// the caller can read the status code and headers as well as the settings.
        /// </summary>
        public Task<ApiResponse<GroupSettingsDTO>> UpdateGroupSettingsWithHttpInfoAsync(long groupId, UpdateGroupSettingsDTO updateGroupSettingsDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<GroupSettingsDTO>("UpdateGroupSettings", UpdateGroupSettingsRequest(groupId, updateGroupSettingsDTO), cancellationToken);
    }
}
