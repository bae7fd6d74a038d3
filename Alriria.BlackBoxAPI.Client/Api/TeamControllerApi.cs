/*
 * Wraps the team endpoints of a REST API behind typed C# calls, all of them sent through the
 * ApiClient held by the current Configuration. Each operation has a private builder that creates a
 * fresh request with its HTTP verb, path template, path values and optional body. Four public
 * entry points share that builder: a synchronous call returning only the deserialized Data, a
 * synchronous call returning the whole ApiResponse, and async forms of both. Execute and
 * ExecuteAsync read Configuration and ExceptionFactory on every call, so replacing either after
 * construction changes every later request.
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
    public partial class TeamControllerApi : ITeamControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="TeamControllerApi"/> class on the default configuration.
        /// </summary>
        public TeamControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TeamControllerApi"/> class with its own base path.
        /// </summary>
        public TeamControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TeamControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public TeamControllerApi(Configuration configuration)
        {
            // Passing null, which the parameterless constructor does, falls back to
            // Configuration.Default instead of leaving the property empty.
            Configuration = configuration ?? Configuration.Default;
            // Only the starting hook: Execute and ExecuteAsync read the ExceptionFactory property
            // on each call, so assigning a new factory later affects just the requests made
            // afterwards.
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
            // Reads the address from the RestClient inside the current configuration's ApiClient,
            // so it follows the Configuration property if that is replaced.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every request builder below starts here; the GET builders pass no body, so body stays
        /// null for them.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            // methodName is the operation name, such as "AddTeam", handed to the ApiClient with
            // the exception hook; no caller in this class passes returnType, so it is always null
            // here.
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            // Unlike Execute there is no returnType parameter; the caller's token is forwarded
            // unchanged so cancelling it reaches the ApiClient.
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// POST with the NewTeamDTO as body; groupId is bound through Path under the same name as
        /// the template's {groupId} placeholder, so the two names must stay in step when either is
        /// edited.
        /// </summary>
        private IRestRequest AddTeamRequest(long groupId, NewTeamDTO newTeamDTO)
            => NewRequest(Method.POST, "/api/groups/{groupId}/teams", newTeamDTO)
                .Path("groupId", groupId);
        /// <summary>
        /// Keeps only Data and drops status and headers; whatever happens on an error response is
        /// decided by Execute and the ExceptionFactory, not here.
        /// </summary>
        public TeamDTO AddTeam(long groupId, NewTeamDTO newTeamDTO)
            => AddTeamWithHttpInfo(groupId, newTeamDTO).Data;
        public ApiResponse<TeamDTO> AddTeamWithHttpInfo(long groupId, NewTeamDTO newTeamDTO)
            => Execute<TeamDTO>("AddTeam", AddTeamRequest(groupId, newTeamDTO));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation that reads Data run without returning to the
        /// caller's synchronization context, which avoids deadlocks when a caller blocks on the
        /// task.
        /// </summary>
        public async Task<TeamDTO> AddTeamAsync(long groupId, NewTeamDTO newTeamDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<TeamDTO>("AddTeam", AddTeamRequest(groupId, newTeamDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ExecuteAsync task without awaiting it, so the request is built synchronously
        /// at call time and only the send is deferred.
        /// </summary>
        public Task<ApiResponse<TeamDTO>> AddTeamWithHttpInfoAsync(long groupId, NewTeamDTO newTeamDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<TeamDTO>("AddTeam", AddTeamRequest(groupId, newTeamDTO), cancellationToken);

        /// <summary>
        /// Sent as a POST to the can-delete subpath carrying the same DeleteTeamDTO type that
        /// DeleteTeam sends, so a caller can ask with the exact payload it will later delete with;
        /// the reply is read as a bool.
        /// </summary>
        private IRestRequest CanDeleteTeamRequest(long teamId, DeleteTeamDTO deleteTeamDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/can-delete", deleteTeamDTO)
                .Path("teamId", teamId);
        /// <summary>
        /// Returns just the bool, so a false answer and the status code it came with cannot be told
        /// apart here; use the WithHttpInfo form when the status matters.
        /// </summary>
        public bool CanDeleteTeam(long teamId, DeleteTeamDTO deleteTeamDTO)
            => CanDeleteTeamWithHttpInfo(teamId, deleteTeamDTO).Data;
        public ApiResponse<bool> CanDeleteTeamWithHttpInfo(long teamId, DeleteTeamDTO deleteTeamDTO)
            => Execute<bool>("CanDeleteTeam", CanDeleteTeamRequest(teamId, deleteTeamDTO));
        public async Task<bool> CanDeleteTeamAsync(long teamId, DeleteTeamDTO deleteTeamDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("CanDeleteTeam", CanDeleteTeamRequest(teamId, deleteTeamDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> CanDeleteTeamWithHttpInfoAsync(long teamId, DeleteTeamDTO deleteTeamDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("CanDeleteTeam", CanDeleteTeamRequest(teamId, deleteTeamDTO), cancellationToken);

        /// <summary>
        /// DELETE that still carries a body: the DeleteTeamDTO goes with the request alongside the
        /// teamId path value, and the reply is deserialized as a long.
        /// </summary>
        private IRestRequest DeleteTeamRequest(long teamId, DeleteTeamDTO deleteTeamDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}", deleteTeamDTO)
                .Path("teamId", teamId);
        public long DeleteTeam(long teamId, DeleteTeamDTO deleteTeamDTO)
            => DeleteTeamWithHttpInfo(teamId, deleteTeamDTO).Data;
        public ApiResponse<long> DeleteTeamWithHttpInfo(long teamId, DeleteTeamDTO deleteTeamDTO)
            => Execute<long>("DeleteTeam", DeleteTeamRequest(teamId, deleteTeamDTO));
        public async Task<long> DeleteTeamAsync(long teamId, DeleteTeamDTO deleteTeamDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteTeam", DeleteTeamRequest(teamId, deleteTeamDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteTeamWithHttpInfoAsync(long teamId, DeleteTeamDTO deleteTeamDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteTeam", DeleteTeamRequest(teamId, deleteTeamDTO), cancellationToken);

        /// <summary>
        /// Plain GET with no body; teamId is the only input and fills the {teamId} placeholder.
        /// </summary>
        private IRestRequest GetTeamByIdRequest(long teamId)
            => NewRequest(Method.GET, "/api/teams/{teamId}")
                .Path("teamId", teamId);
        public TeamDTO GetTeamById(long teamId)
            => GetTeamByIdWithHttpInfo(teamId).Data;
        public ApiResponse<TeamDTO> GetTeamByIdWithHttpInfo(long teamId)
            => Execute<TeamDTO>("GetTeamById", GetTeamByIdRequest(teamId));
        public async Task<TeamDTO> GetTeamByIdAsync(long teamId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<TeamDTO>("GetTeamById", GetTeamByIdRequest(teamId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<TeamDTO>> GetTeamByIdWithHttpInfoAsync(long teamId, CancellationToken cancellationToken = default)
            => ExecuteAsync<TeamDTO>("GetTeamById", GetTeamByIdRequest(teamId), cancellationToken);

        /// <summary>
        /// The two inputs travel differently: groupId fills the path placeholder, while the whole
        /// Pageable object goes to Query under the single name "pageable", which decides how it is
        /// written into the URL; the reply is one PageTeamDTO.
        /// </summary>
        private IRestRequest GetTeamsForGroupRequest(long groupId, Pageable pageable)
            => NewRequest(Method.GET, "/api/groups/{groupId}/teams")
                .Path("groupId", groupId).Query("pageable", pageable);
        public PageTeamDTO GetTeamsForGroup(long groupId, Pageable pageable)
            => GetTeamsForGroupWithHttpInfo(groupId, pageable).Data;
        public ApiResponse<PageTeamDTO> GetTeamsForGroupWithHttpInfo(long groupId, Pageable pageable)
            => Execute<PageTeamDTO>("GetTeamsForGroup", GetTeamsForGroupRequest(groupId, pageable));
        public async Task<PageTeamDTO> GetTeamsForGroupAsync(long groupId, Pageable pageable, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<PageTeamDTO>("GetTeamsForGroup", GetTeamsForGroupRequest(groupId, pageable), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<PageTeamDTO>> GetTeamsForGroupWithHttpInfoAsync(long groupId, Pageable pageable, CancellationToken cancellationToken = default)
            => ExecuteAsync<PageTeamDTO>("GetTeamsForGroup", GetTeamsForGroupRequest(groupId, pageable), cancellationToken);

        /// <summary>
        /// PUT to the same path that GetTeamById reads and DeleteTeam targets, told apart only by
        /// the verb, with the UpdateTeamDTO as body.
        /// </summary>
        private IRestRequest UpdateTeamRequest(long teamId, UpdateTeamDTO updateTeamDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}", updateTeamDTO)
                .Path("teamId", teamId);
        public TeamDTO UpdateTeam(long teamId, UpdateTeamDTO updateTeamDTO)
            => UpdateTeamWithHttpInfo(teamId, updateTeamDTO).Data;
        public ApiResponse<TeamDTO> UpdateTeamWithHttpInfo(long teamId, UpdateTeamDTO updateTeamDTO)
            => Execute<TeamDTO>("UpdateTeam", UpdateTeamRequest(teamId, updateTeamDTO));
        public async Task<TeamDTO> UpdateTeamAsync(long teamId, UpdateTeamDTO updateTeamDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<TeamDTO>("UpdateTeam", UpdateTeamRequest(teamId, updateTeamDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<TeamDTO>> UpdateTeamWithHttpInfoAsync(long teamId, UpdateTeamDTO updateTeamDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<TeamDTO>("UpdateTeam", UpdateTeamRequest(teamId, updateTeamDTO), cancellationToken);

        /// <summary>
        /// Membership changes use their own PUT subpath /users with an UpdateTeamUsersDTO body,
        /// separate from UpdateTeam, yet both answer with a TeamDTO.
        /// </summary>
        private IRestRequest UpdateUsersRequest(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/users", updateTeamUsersDTO)
                .Path("teamId", teamId);
        public TeamDTO UpdateUsers(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO)
            => UpdateUsersWithHttpInfo(teamId, updateTeamUsersDTO).Data;
        public ApiResponse<TeamDTO> UpdateUsersWithHttpInfo(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO)
            => Execute<TeamDTO>("UpdateUsers", UpdateUsersRequest(teamId, updateTeamUsersDTO));
        public async Task<TeamDTO> UpdateUsersAsync(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<TeamDTO>("UpdateUsers", UpdateUsersRequest(teamId, updateTeamUsersDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<TeamDTO>> UpdateUsersWithHttpInfoAsync(long teamId, UpdateTeamUsersDTO updateTeamUsersDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<TeamDTO>("UpdateUsers", UpdateUsersRequest(teamId, updateTeamUsersDTO), cancellationToken);
    }
}
