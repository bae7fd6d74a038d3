/*
 * Turns the account registration flow into typed calls: sign-up, email confirmation, invitation
 * acceptance, resending validation, and forgotten or reset passwords. Each endpoint's private
 * builder sets the HTTP method and path, an optional DTO body, and a token or originDevice query
 * value. Execute or ExecuteAsync then sends the request through Configuration.ApiClient with the
 * current ExceptionFactory. Every endpoint comes in four forms sharing that builder.
 * ForgotPassword and ResendValidationEmail read their response as Object, and their short forms
 * return void or a plain Task.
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
    public partial class RegistrationControllerApi : IRegistrationControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="RegistrationControllerApi"/> class on the default configuration.
        /// </summary>
        public RegistrationControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RegistrationControllerApi"/> class with its own base path.
        /// </summary>
        public RegistrationControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RegistrationControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public RegistrationControllerApi(Configuration configuration)
        {
            // A null configuration resolves to Configuration.Default. The basePath constructor
            // instead builds a new Configuration whose only set property is BasePath.
            Configuration = configuration ?? Configuration.Default;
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
            // The value comes from Configuration.ApiClient.RestClient, so it follows whichever
            // Configuration is assigned when the call is made.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Confirm is the only GET here. Every other builder passes its DTO as the body of a POST.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            // Forwards the current ExceptionFactory and the operation label. The endpoints below
            // never supply returnType, so it stays null.
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            // The cancellation token is forwarded untouched to ApiClient.ExecuteAsync.
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// The token travels only as a query value, and the request has no body.
        /// </summary>
        private IRestRequest ConfirmRequest(string token)
            => NewRequest(Method.GET, "/api/registration/confirm")
                .Query("token", token);
        /// <summary>
        /// Returns the AppUserWithCompanyDTO carried in Data.
        /// </summary>
        public AppUserWithCompanyDTO Confirm(string token)
            => ConfirmWithHttpInfo(token).Data;
        public ApiResponse<AppUserWithCompanyDTO> ConfirmWithHttpInfo(string token)
            => Execute<AppUserWithCompanyDTO>("Confirm", ConfirmRequest(token));
        /// <summary>
        /// ConfigureAwait(false) lets the Data unwrap continue without the caller's synchronization
        /// context.
        /// </summary>
        public async Task<AppUserWithCompanyDTO> ConfirmAsync(string token, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<AppUserWithCompanyDTO>("Confirm", ConfirmRequest(token), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<AppUserWithCompanyDTO>> ConfirmWithHttpInfoAsync(string token, CancellationToken cancellationToken = default)
            => ExecuteAsync<AppUserWithCompanyDTO>("Confirm", ConfirmRequest(token), cancellationToken);

        /// <summary>
        /// Combines a query-string token with a NewConfirmAppUserDTO body in one POST.
        /// </summary>
        private IRestRequest ConfirmInvitationRequest(string token, NewConfirmAppUserDTO newConfirmAppUserDTO)
            => NewRequest(Method.POST, "/api/registration/invitation", newConfirmAppUserDTO)
                .Query("token", token);
        /// <summary>
        /// Returns the same type as Confirm, AppUserWithCompanyDTO, even though this endpoint is a
        /// POST with a body.
        /// </summary>
        public AppUserWithCompanyDTO ConfirmInvitation(string token, NewConfirmAppUserDTO newConfirmAppUserDTO)
            => ConfirmInvitationWithHttpInfo(token, newConfirmAppUserDTO).Data;
        public ApiResponse<AppUserWithCompanyDTO> ConfirmInvitationWithHttpInfo(string token, NewConfirmAppUserDTO newConfirmAppUserDTO)
            => Execute<AppUserWithCompanyDTO>("ConfirmInvitation", ConfirmInvitationRequest(token, newConfirmAppUserDTO));
        public async Task<AppUserWithCompanyDTO> ConfirmInvitationAsync(string token, NewConfirmAppUserDTO newConfirmAppUserDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<AppUserWithCompanyDTO>("ConfirmInvitation", ConfirmInvitationRequest(token, newConfirmAppUserDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<AppUserWithCompanyDTO>> ConfirmInvitationWithHttpInfoAsync(string token, NewConfirmAppUserDTO newConfirmAppUserDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<AppUserWithCompanyDTO>("ConfirmInvitation", ConfirmInvitationRequest(token, newConfirmAppUserDTO), cancellationToken);

        /// <summary>
        /// originDevice defaults to null and is still passed to Query. How a null query value is
        /// emitted is decided there, not here.
        /// </summary>
        private IRestRequest ForgotPasswordRequest(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null)
            => NewRequest(Method.POST, "/api/registration/forgot-password", forgotPasswordDTO)
                .Query("originDevice", originDevice);
        /// <summary>
        /// The ApiResponse from the WithHttpInfo call is discarded. The caller learns nothing of
        /// the response beyond any exception the call raises.
        /// </summary>
        public void ForgotPassword(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null)
            => ForgotPasswordWithHttpInfo(forgotPasswordDTO, originDevice);
        /// <summary>
        /// Reads the response as Object, so Data is not a typed model.
        /// </summary>
        public ApiResponse<Object> ForgotPasswordWithHttpInfo(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null)
            => Execute<Object>("ForgotPassword", ForgotPasswordRequest(forgotPasswordDTO, originDevice));
        /// <summary>
        /// This method is not async. The Task&lt;ApiResponse&lt;Object&gt;&gt; from ExecuteAsync is
        /// returned as a plain Task, so awaiting it waits for the request but yields no value.
        /// </summary>
        public Task ForgotPasswordAsync(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("ForgotPassword", ForgotPasswordRequest(forgotPasswordDTO, originDevice), cancellationToken);
        /// <summary>
        /// Use this form when the ForgotPassword response itself is needed, since the other async
        /// form hides it.
        /// </summary>
        public Task<ApiResponse<Object>> ForgotPasswordWithHttpInfoAsync(ForgotPasswordDTO forgotPasswordDTO, string originDevice = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("ForgotPassword", ForgotPasswordRequest(forgotPasswordDTO, originDevice), cancellationToken);

        /// <summary>
        /// Follows the ForgotPassword pattern: a DTO body plus an optional originDevice query
        /// value, posted to the base /api/registration path.
        /// </summary>
        private IRestRequest RegisterNewAppUserRequest(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null)
            => NewRequest(Method.POST, "/api/registration", newRegisterAppUserDTO)
                .Query("originDevice", originDevice);
        /// <summary>
        /// Returns an AppUserDTO from Data, not the AppUserWithCompanyDTO that the confirm calls
        /// return.
        /// </summary>
        public AppUserDTO RegisterNewAppUser(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null)
            => RegisterNewAppUserWithHttpInfo(newRegisterAppUserDTO, originDevice).Data;
        public ApiResponse<AppUserDTO> RegisterNewAppUserWithHttpInfo(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null)
            => Execute<AppUserDTO>("RegisterNewAppUser", RegisterNewAppUserRequest(newRegisterAppUserDTO, originDevice));
        /// <summary>
        /// Awaits with ConfigureAwait(false) before unwrapping Data.
        /// </summary>
        public async Task<AppUserDTO> RegisterNewAppUserAsync(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<AppUserDTO>("RegisterNewAppUser", RegisterNewAppUserRequest(newRegisterAppUserDTO, originDevice), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<AppUserDTO>> RegisterNewAppUserWithHttpInfoAsync(NewRegisterAppUserDTO newRegisterAppUserDTO, string originDevice = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<AppUserDTO>("RegisterNewAppUser", RegisterNewAppUserRequest(newRegisterAppUserDTO, originDevice), cancellationToken);

        /// <summary>
        /// Posts to /resend-validation with the DTO as body and originDevice added through Query.
        /// </summary>
        private IRestRequest ResendValidationEmailRequest(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null)
            => NewRequest(Method.POST, "/api/registration/resend-validation", resendVerificationEmailDTO)
                .Query("originDevice", originDevice);
        /// <summary>
        /// Like ForgotPassword, the synchronous short form throws away the ApiResponse.
        /// </summary>
        public void ResendValidationEmail(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null)
            => ResendValidationEmailWithHttpInfo(resendVerificationEmailDTO, originDevice);
        /// <summary>
        /// Object is the response type, so Data carries no typed model.
        /// </summary>
        public ApiResponse<Object> ResendValidationEmailWithHttpInfo(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null)
            => Execute<Object>("ResendValidationEmail", ResendValidationEmailRequest(resendVerificationEmailDTO, originDevice));
        /// <summary>
        /// Returns the ExecuteAsync task as a non-generic Task. Callers awaiting it get completion
        /// but no response value.
        /// </summary>
        public Task ResendValidationEmailAsync(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("ResendValidationEmail", ResendValidationEmailRequest(resendVerificationEmailDTO, originDevice), cancellationToken);
        public Task<ApiResponse<Object>> ResendValidationEmailWithHttpInfoAsync(ResendVerificationEmailDTO resendVerificationEmailDTO, string originDevice = null, CancellationToken cancellationToken = default)
            => ExecuteAsync<Object>("ResendValidationEmail", ResendValidationEmailRequest(resendVerificationEmailDTO, originDevice), cancellationToken);

        /// <summary>
        /// The token goes in the query string and the ResetPasswordDTO goes in the body.
        /// </summary>
        private IRestRequest ResetPasswordRequest(string token, ResetPasswordDTO resetPasswordDTO)
            => NewRequest(Method.POST, "/api/registration/reset-password", resetPasswordDTO)
                .Query("token", token);
        /// <summary>
        /// Data is read as a plain string rather than a DTO.
        /// </summary>
        public string ResetPassword(string token, ResetPasswordDTO resetPasswordDTO)
            => ResetPasswordWithHttpInfo(token, resetPasswordDTO).Data;
        /// <summary>
        /// "ResetPassword" labels the operation. The async forms use the same label.
        /// </summary>
        public ApiResponse<string> ResetPasswordWithHttpInfo(string token, ResetPasswordDTO resetPasswordDTO)
            => Execute<string>("ResetPassword", ResetPasswordRequest(token, resetPasswordDTO));
        /// <summary>
        /// ConfigureAwait(false) avoids resuming on the caller's synchronization context before
        /// Data is returned.
        /// </summary>
        public async Task<string> ResetPasswordAsync(string token, ResetPasswordDTO resetPasswordDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<string>("ResetPassword", ResetPasswordRequest(token, resetPasswordDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// Returns the ApiClient task unchanged, so callers see the full ApiResponse&lt;string&gt;.
        /// </summary>
        public Task<ApiResponse<string>> ResetPasswordWithHttpInfoAsync(string token, ResetPasswordDTO resetPasswordDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<string>("ResetPassword", ResetPasswordRequest(token, resetPasswordDTO), cancellationToken);
    }
}
