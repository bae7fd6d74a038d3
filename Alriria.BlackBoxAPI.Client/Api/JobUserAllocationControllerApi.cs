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
    public partial class JobUserAllocationControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="JobUserAllocationControllerApi"/> class on the default configuration.
        /// </summary>
        public JobUserAllocationControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="JobUserAllocationControllerApi"/> class with its own base path.
        /// </summary>
        public JobUserAllocationControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="JobUserAllocationControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public JobUserAllocationControllerApi(Configuration configuration)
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

        public bool DeleteJobAllocations(long teamId, long userId, DeleteJobAllocationDTO deleteJobAllocationDTO)
        {
            var request = NewRequest(Method.DELETE, "/api/teams/{teamId}/users/{userId}/job-allocations", deleteJobAllocationDTO)
                .Path("teamId", teamId).Path("userId", userId);
            return Execute<bool>("DeleteJobAllocations", request).Data;
        }

        public List<AllocatedJobDTO> GetAllocatedJobsForUser(long teamId, long userId)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/users/{userId}/job-allocations")
                .Path("teamId", teamId).Path("userId", userId);
            return Execute<List<AllocatedJobDTO>>("GetAllocatedJobsForUser", request).Data;
        }

        public List<AppUserDTO> GetAllocatedUsersForJob(long teamId, long jobId)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/jobs/{jobId}/allocated-users")
                .Path("teamId", teamId).Path("jobId", jobId);
            return Execute<List<AppUserDTO>>("GetAllocatedUsersForJob", request).Data;
        }

        public AllocatedJobDTO UpdateJobAllocations(long teamId, long jobId, UpdateJobAllocationDTO updateJobAllocationDTO)
        {
            var request = NewRequest(Method.PUT, "/api/teams/{teamId}/jobs/{jobId}/allocated-users", updateJobAllocationDTO)
                .Path("teamId", teamId).Path("jobId", jobId);
            return Execute<AllocatedJobDTO>("UpdateJobAllocations", request).Data;
        }
    }
}
