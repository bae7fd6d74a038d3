using System;
using System.Dynamic;
using System.Threading.Tasks;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IRegistrationControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>AppUserWithCompanyDTO</returns>
        AppUserWithCompanyDTO Confirm(string token);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of AppUserWithCompanyDTO</returns>
        ApiResponse< AppUserWithCompanyDTO > ConfirmWithHttpInfo(string token);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>AppUserWithCompanyDTO</returns>
        AppUserWithCompanyDTO ConfirmInvitation(string token, NewConfirmAppUserDTO newConfirmAppUserDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of AppUserWithCompanyDTO</returns>
        ApiResponse< AppUserWithCompanyDTO > ConfirmInvitationWithHttpInfo(string token, NewConfirmAppUserDTO newConfirmAppUserDTO);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        void ForgotPassword(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <returns>ApiResponse of Object(void)</returns>
        ApiResponse<Object> ForgotPasswordWithHttpInfo(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <returns>AppUserDTO</returns>
        AppUserDTO RegisterNewAppUser(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <returns>ApiResponse of AppUserDTO</returns>
        ApiResponse< AppUserDTO > RegisterNewAppUserWithHttpInfo(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        void ResendValidationEmail(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <returns>ApiResponse of Object(void)</returns>
        ApiResponse<Object> ResendValidationEmailWithHttpInfo(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>string</returns>
        string ResetPassword(string token, ResetPasswordDTO resetPasswordDTO);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <returns>ApiResponse of string</returns>
        ApiResponse< string > ResetPasswordWithHttpInfo(string token, ResetPasswordDTO resetPasswordDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of AppUserWithCompanyDTO</returns>
        System.Threading.Tasks.Task<AppUserWithCompanyDTO> ConfirmAsync(string token, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (AppUserWithCompanyDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<AppUserWithCompanyDTO>> ConfirmWithHttpInfoAsync(string token, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of AppUserWithCompanyDTO</returns>
        System.Threading.Tasks.Task<AppUserWithCompanyDTO> ConfirmInvitationAsync(string token, NewConfirmAppUserDTO newConfirmAppUserDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (AppUserWithCompanyDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<AppUserWithCompanyDTO>> ConfirmInvitationWithHttpInfoAsync(string token, NewConfirmAppUserDTO newConfirmAppUserDTO, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of void</returns>
        System.Threading.Tasks.Task ForgotPasswordAsync(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse</returns>
        System.Threading.Tasks.Task<ApiResponse<Object>> ForgotPasswordWithHttpInfoAsync(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of AppUserDTO</returns>
        System.Threading.Tasks.Task<AppUserDTO> RegisterNewAppUserAsync(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (AppUserDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<AppUserDTO>> RegisterNewAppUserWithHttpInfoAsync(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of void</returns>
        System.Threading.Tasks.Task ResendValidationEmailAsync(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="originDevice"> (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse</returns>
        System.Threading.Tasks.Task<ApiResponse<Object>> ResendValidationEmailWithHttpInfoAsync(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null, System.Threading.CancellationToken cancellationToken = default);
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of string</returns>
        System.Threading.Tasks.Task<string> ResetPasswordAsync(string token, ResetPasswordDTO resetPasswordDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (string)</returns>
        System.Threading.Tasks.Task<ApiResponse<string>> ResetPasswordWithHttpInfoAsync(string token, ResetPasswordDTO resetPasswordDTO, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
