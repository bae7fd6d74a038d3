/*
 * Declares the read-only test item queries for all test items, for a group's items and for a
 * team's items. Each query returns a List<TestItemDTO> in plain, ApiResponse-wrapped and
 * Task-based forms.
 */
using System.Collections.Generic;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    public interface ITestItemControllerApi : IApiAccessor
    {
        /// <summary>
        /// Takes no group or team argument, unlike the other two queries.
        /// </summary>
        List<TestItemDTO> GetAllTestItems();
        ApiResponse<List<TestItemDTO>> GetAllTestItemsWithHttpInfo();
        /// <summary>
        /// filterModules is a nullable bool defaulting to null, so callers can pass true, false or
        /// leave it unset; the group and team queries share this parameter.
        /// </summary>
        List<TestItemDTO> GetTestItems(long groupId, bool? filterModules = null);
        ApiResponse<List<TestItemDTO>> GetTestItemsWithHttpInfo(long groupId, bool? filterModules = null);
        List<TestItemDTO> GetTestItemsForTeam(long teamId, bool? filterModules = null);
        ApiResponse<List<TestItemDTO>> GetTestItemsForTeamWithHttpInfo(long teamId, bool? filterModules = null);

        System.Threading.Tasks.Task<List<TestItemDTO>> GetAllTestItemsAsync(System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<List<TestItemDTO>>> GetAllTestItemsWithHttpInfoAsync(System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        /// <summary>
        /// filterModules sits before the cancellation token, so passing a token by position
        /// requires a filterModules value, null included, or a named argument.
        /// </summary>
        System.Threading.Tasks.Task<List<TestItemDTO>> GetTestItemsAsync(long groupId, bool? filterModules = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<List<TestItemDTO>>> GetTestItemsWithHttpInfoAsync(long groupId, bool? filterModules = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
        System.Threading.Tasks.Task<List<TestItemDTO>> GetTestItemsForTeamAsync(long teamId, bool? filterModules = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

        System.Threading.Tasks.Task<ApiResponse<List<TestItemDTO>>> GetTestItemsForTeamWithHttpInfoAsync(long teamId, bool? filterModules = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
    }
}
