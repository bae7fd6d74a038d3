using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using RestSharp;

using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IAlririaAdminControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// generateOneTimeLogin
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="userId"></param>
        /// <returns>string</returns>
        string GenerateOneTimeLogin(long userId);

        /// <summary>
        /// generateOneTimeLogin
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="userId"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> GenerateOneTimeLoginWithHttpInfo(long userId);
        /// <summary>
        /// generateSupportToken
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="minutesToExpire"></param>
        /// <returns>string</returns>
        string GenerateSupportToken(long minutesToExpire);

        /// <summary>
        /// generateSupportToken
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="minutesToExpire"></param>
        /// <returns>ApiResponse of string</returns>
        ApiResponse<string> GenerateSupportTokenWithHttpInfo(long minutesToExpire);
        /// <summary>
        /// getAllCompanies
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>List&lt;CompanyDTO&gt;</returns>
        List<CompanyDTO> GetAllCompanies();

        /// <summary>
        /// getAllCompanies
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of List&lt;CompanyDTO&gt;</returns>
        ApiResponse<List<CompanyDTO>> GetAllCompaniesWithHttpInfo();
        /// <summary>
        /// getUserByEmail
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="email"></param>
        /// <returns>AppUserDTO</returns>
        AppUserDTO GetUserByEmail(string email);

        /// <summary>
        /// getUserByEmail
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="email"></param>
        /// <returns>ApiResponse of AppUserDTO</returns>
        ApiResponse<AppUserDTO> GetUserByEmailWithHttpInfo(string email);
        /// <summary>
        /// performOneTimeLogin
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="OTLDTO"></param>
        void PerformOneTimeLogin(OTLDTO OTLDTO);

        /// <summary>
        /// performOneTimeLogin
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="OTLDTO"></param>
        /// <returns>ApiResponse of Object(void)</returns>
        ApiResponse<Object> PerformOneTimeLoginWithHttpInfo(OTLDTO OTLDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// generateOneTimeLogin
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="userId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> GenerateOneTimeLoginAsync(long userId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// generateOneTimeLogin
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="userId"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> GenerateOneTimeLoginWithHttpInfoAsync(long userId, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// generateSupportToken
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="minutesToExpire"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> GenerateSupportTokenAsync(long minutesToExpire, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// generateSupportToken
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="minutesToExpire"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> GenerateSupportTokenWithHttpInfoAsync(long minutesToExpire, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getAllCompanies
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of List&lt;CompanyDTO&gt;</returns>
        System.Threading.Tasks.Task<List<CompanyDTO>> GetAllCompaniesAsync(System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getAllCompanies
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (List&lt;CompanyDTO&gt;)</returns>
        System.Threading.Tasks.Task<ApiResponse<List<CompanyDTO>>> GetAllCompaniesWithHttpInfoAsync(System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// getUserByEmail
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="email"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of AppUserDTO</returns>
        System.Threading.Tasks.Task<AppUserDTO> GetUserByEmailAsync(string email, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// getUserByEmail
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="email"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (AppUserDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<AppUserDTO>> GetUserByEmailWithHttpInfoAsync(string email, System.Threading.CancellationToken cancellationToken = default);
        /// <summary>
        /// performOneTimeLogin
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="OTLDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of void</returns>
        System.Threading.Tasks.Task PerformOneTimeLoginAsync(OTLDTO OTLDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// performOneTimeLogin
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="OTLDTO"></param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse</returns>
        System.Threading.Tasks.Task<ApiResponse<Object>> PerformOneTimeLoginWithHttpInfoAsync(OTLDTO OTLDTO, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
