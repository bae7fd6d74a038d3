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
    public partial class AppUserControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AppUserControllerApi"/> class on the default configuration.
        /// </summary>
        public AppUserControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AppUserControllerApi"/> class with its own base path.
        /// </summary>
        public AppUserControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AppUserControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public AppUserControllerApi(Configuration configuration)
        {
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
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        public FieldOperatorSettingsDTO GetFieldOpSettings(long teamId, long userId)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/users/{userId}/field-operator-settings")
                .Path("teamId", teamId).Path("userId", userId);
            return Execute<FieldOperatorSettingsDTO>("GetFieldOpSettings", request).Data;
        }

        public List<AppUserDTO> GetFieldOperatorsForTeamIds(List<long> teamIds)
        {
            var request = NewRequest(Method.GET, "/api/users/field-operators")
                .Query("teamIds", teamIds);
            return Execute<List<AppUserDTO>>("GetFieldOperatorsForTeamIds", request).Data;
        }

        public PageAppUserWithMoreDetailDTO GetFieldOperatorsInTeams(Pageable pageable, string nameSearch = null)
        {
            var request = NewRequest(Method.GET, "/api/users/field-operators/page")
                .Query("pageable", pageable).Query("nameSearch", nameSearch);
            return Execute<PageAppUserWithMoreDetailDTO>("GetFieldOperatorsInTeams", request).Data;
        }

        public string GetLogo(string md5 = null)
        {
            var request = NewRequest(Method.GET, "/api/users/me/logo")
                .Query("md5", md5);
            return Execute<string>("GetLogo", request).Data;
        }

        public object GetUserById(long userId, string projection = null)
        {
            var request = NewRequest(Method.GET, "/api/users/{userId}")
                .Path("userId", userId).Query("projection", projection);
            return Execute<object>("GetUserById", request, ApiClient.ProjectionType(projection)).Data;
        }

        public PageAppUserDTO GetUsersInTeam(long teamId, Pageable pageable, string projection = null)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/users")
                .Path("teamId", teamId).Query("pageable", pageable).Query("projection", projection);
            return Execute<PageAppUserDTO>("GetUsersInTeam", request).Data;
        }

        public FieldOperatorSettingsDTO UpdateFieldOpSettings(long teamId, long userId, UpdateFieldOperatorSettingsDTO updateFieldOperatorSettingsDTO)
        {
            var request = NewRequest(Method.PUT, "/api/teams/{teamId}/users/{userId}/field-operator-settings", updateFieldOperatorSettingsDTO)
                .Path("teamId", teamId).Path("userId", userId);
            return Execute<FieldOperatorSettingsDTO>("UpdateFieldOpSettings", request).Data;
        }

        public AppUserWithMoreDetailDTO WhoAmI(string projection = null)
        {
            var request = NewRequest(Method.GET, "/api/users/me")
                .Query("projection", projection);
            return Execute<AppUserWithMoreDetailDTO>("WhoAmI", request).Data;
        }
    }
}
