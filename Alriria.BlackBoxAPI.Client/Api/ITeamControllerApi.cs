/*
 * Declares the team operations: creating a team in a group, checking whether a team can be
 * deleted, deleting it, fetching one team or a page of a group's teams, and updating a team's
 * details or its users. Each operation comes in four forms: a blocking call returning the body, a
 * blocking call returning the ApiResponse wrapper, and Task-based versions of both. Through
 * IApiAccessor every implementation also carries a Configuration, a base path and an
 * ExceptionFactory hook for turning responses into exceptions.
 */
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    public interface ITeamControllerApi : IApiAccessor
    {
        /// <summary>
        /// Only AddTeam and GetTeamsForGroup are addressed by group; every other operation names
        /// the team by its teamId alone.
        /// </summary>
        TeamDTO AddTeam(long groupId, NewTeamDTO newTeamDTO);
        /// <summary>
        /// The WithHttpInfo form returns the same TeamDTO inside an ApiResponse, for callers that
        /// need the response details as well as the body.
        /// </summary>
        ApiResponse<TeamDTO> AddTeamWithHttpInfo(long groupId, NewTeamDTO newTeamDTO);
        /// <summary>
        /// Takes the same DeleteTeamDTO type as DeleteTeam, so one instance can be passed to both,
        /// but it returns a bool where DeleteTeam returns a long.
        /// </summary>
        bool CanDeleteTeam(long teamId, DeleteTeamDTO deleteTeamDTO);
        ApiResponse<bool> CanDeleteTeamWithHttpInfo(long teamId, DeleteTeamDTO deleteTeamDTO);
        long DeleteTeam(long teamId, DeleteTeamDTO deleteTeamDTO);
        ApiResponse<long> DeleteTeamWithHttpInfo(long teamId, DeleteTeamDTO deleteTeamDTO);
        TeamDTO GetTeamById(long teamId);
        ApiResponse<TeamDTO> GetTeamByIdWithHttpInfo(long teamId);
        /// <summary>
        /// The Pageable argument selects which page of the group's teams comes back, as a
        /// PageTeamDTO rather than a list.
        /// </summary>
        PageTeamDTO GetTeamsForGroup(long groupId, Pageable pageable);
        ApiResponse<PageTeamDTO> GetTeamsForGroupWithHttpInfo(long groupId, Pageable pageable);
        TeamDTO UpdateTeam(long teamId, UpdateTeamDTO updateTeamDTO);
        ApiResponse<TeamDTO> UpdateTeamWithHttpInfo(long teamId, UpdateTeamDTO updateTeamDTO);
        /// <summary>
        /// Changes the team's users through an UpdateTeamUsersDTO, separate from UpdateTeam's
        /// UpdateTeamDTO; both return the resulting TeamDTO.
        /// </summary>
        TeamDTO UpdateUsers(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO);
        ApiResponse<TeamDTO> UpdateUsersWithHttpInfo(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO);

        /// <summary>
        /// In every async form the token defaults to default(CancellationToken), which is
        /// CancellationToken.None and never requests cancellation.
        /// </summary>
        System.Threading.Tasks.Task<TeamDTO> AddTeamAsync(long groupId, NewTeamDTO newTeamDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<TeamDTO>> AddTeamWithHttpInfoAsync(long groupId, NewTeamDTO newTeamDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<bool> CanDeleteTeamAsync(long teamId, DeleteTeamDTO deleteTeamDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<bool>> CanDeleteTeamWithHttpInfoAsync(long teamId, DeleteTeamDTO deleteTeamDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<long> DeleteTeamAsync(long teamId, DeleteTeamDTO deleteTeamDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<long>> DeleteTeamWithHttpInfoAsync(long teamId, DeleteTeamDTO deleteTeamDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<TeamDTO> GetTeamByIdAsync(long teamId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<TeamDTO>> GetTeamByIdWithHttpInfoAsync(long teamId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<PageTeamDTO> GetTeamsForGroupAsync(long groupId, Pageable pageable, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<PageTeamDTO>> GetTeamsForGroupWithHttpInfoAsync(long groupId, Pageable pageable, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<TeamDTO> UpdateTeamAsync(long teamId, UpdateTeamDTO updateTeamDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<TeamDTO>> UpdateTeamWithHttpInfoAsync(long teamId, UpdateTeamDTO updateTeamDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<TeamDTO> UpdateUsersAsync(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<TeamDTO>> UpdateUsersWithHttpInfoAsync(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
    }
}
