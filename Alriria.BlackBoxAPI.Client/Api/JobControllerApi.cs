/*
 * Wraps the team-scoped job endpoints of the REST API in synchronous calls, covering adding,
 * updating, checking and deleting jobs, moving them between fields, and uploading or downloading
 * their files. Each public method builds a request through NewRequest, fills its path, query,
 * header or file parts, runs it through Execute and returns only the Data of the response. The
 * only state is Configuration and ExceptionFactory, both read on every call, and this class offers
 * no async variants.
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
    public partial class JobControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="JobControllerApi"/> class on the default configuration.
        /// </summary>
        public JobControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="JobControllerApi"/> class with its own base path.
        /// </summary>
        public JobControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="JobControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public JobControllerApi(Configuration configuration)
        {
            // Null falls back to Configuration.Default, exactly as in InputProductControllerApi.
            Configuration = configuration ?? Configuration.Default;
            // Copied once, here; a later change to Configuration leaves this factory in place.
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

        /// <summary>
        /// No method here passes returnType, so it stays null.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// POST with the NewJobDTO as body under a field of the team. The reply is read as a
        /// JobDTO.
        /// </summary>
        public JobDTO AddOtherJob(long teamId, long fieldId, NewJobDTO newJob)
        {
            var request = NewRequest(Method.POST, "/api/teams/{teamId}/fields/{fieldId}/jobs", newJob)
                .Path("teamId", teamId).Path("fieldId", fieldId);
            return Execute<JobDTO>("AddOtherJob", request).Data;
        }

        /// <summary>
        /// A DELETE that carries a body; the response Data is read as a long.
        /// </summary>
        public long DeleteJob(long teamId, long jobId, DeleteJobDTO deleteJobDTO)
        {
            var request = NewRequest(Method.DELETE, "/api/teams/{teamId}/jobs/{jobId}", deleteJobDTO)
                .Path("teamId", teamId).Path("jobId", jobId);
            return Execute<long>("DeleteJob", request).Data;
        }

        /// <summary>
        /// Sends the same DeleteJobDTO body as DeleteJob, but as a POST to the delete-check path
        /// under the same job, and reads the reply as a bool.
        /// </summary>
        public bool DeleteJobCheck(long teamId, long jobId, DeleteJobDTO deleteJobDTO)
        {
            var request = NewRequest(Method.POST, "/api/teams/{teamId}/jobs/{jobId}/delete-check", deleteJobDTO)
                .Path("teamId", teamId).Path("jobId", jobId);
            return Execute<bool>("DeleteJobCheck", request).Data;
        }

        /// <summary>
        /// DELETE against the job's files collection with a DeleteJobDataDTO body; the reply is
        /// read as a JobDTO.
        /// </summary>
        public JobDTO DeleteJobData(long teamId, long jobId, DeleteJobDataDTO deleteJobDataDTO)
        {
            var request = NewRequest(Method.DELETE, "/api/teams/{teamId}/jobs/{jobId}/files", deleteJobDataDTO)
                .Path("teamId", teamId).Path("jobId", jobId);
            return Execute<JobDTO>("DeleteJobData", request).Data;
        }

        /// <summary>
        /// Targets one file, identified by jobFileId under the job, and reads the reply as a Stream
        /// rather than a DTO.
        /// </summary>
        public System.IO.Stream DownloadJobData(long teamId, long jobId, long jobFileId)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/jobs/{jobId}/files/{jobFileId}")
                .Path("teamId", teamId).Path("jobId", jobId).Path("jobFileId", jobFileId);
            return Execute<System.IO.Stream>("DownloadJobData", request).Data;
        }

        /// <summary>
        /// The whole list of job ids goes into the query under the single name jobId, and the reply
        /// is read as a Stream.
        /// </summary>
        public System.IO.Stream DownloadJobDataAsZip(long teamId, List<long> jobId)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/jobs/files/zip")
                .Path("teamId", teamId).Query("jobId", jobId);
            return Execute<System.IO.Stream>("DownloadJobDataAsZip", request).Data;
        }

        public JobDTO GetJobById(long teamId, long jobId)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/jobs/{jobId}")
                .Path("teamId", teamId).Path("jobId", jobId);
            return Execute<JobDTO>("GetJobById", request).Data;
        }

        /// <summary>
        /// jobType defaults to null, and that null is passed straight to Query as the filter.
        /// </summary>
        public List<JobDTO> GetJobsByFarmId(long teamId, long farmId, List<string> jobType = null)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}/jobs")
                .Path("teamId", teamId).Path("farmId", farmId).Query("jobType", jobType);
            return Execute<List<JobDTO>>("GetJobsByFarmId", request).Data;
        }

        public List<JobDTO> GetJobsByFieldId(long teamId, long fieldId, List<string> jobType = null)
        {
            var request = NewRequest(Method.GET, "/api/teams/{teamId}/fields/{fieldId}/jobs")
                .Path("teamId", teamId).Path("fieldId", fieldId).Query("jobType", jobType);
            return Execute<List<JobDTO>>("GetJobsByFieldId", request).Data;
        }

        /// <summary>
        /// PUT with no body: the destination field goes in the path, the job ids go in the query
        /// under jobId, and the reply is read as a bool.
        /// </summary>
        public bool MoveJobsToField(long teamId, long fieldId, List<long> jobId)
        {
            var request = NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/jobs/move")
                .Path("teamId", teamId).Path("fieldId", fieldId).Query("jobId", jobId);
            return Execute<bool>("MoveJobsToField", request).Data;
        }

        public JobDTO UpdateJob(long teamId, long jobId, UpdateJobDTO updateJobDTO)
        {
            var request = NewRequest(Method.PUT, "/api/teams/{teamId}/jobs/{jobId}", updateJobDTO)
                .Path("teamId", teamId).Path("jobId", jobId);
            return Execute<JobDTO>("UpdateJob", request).Data;
        }

        /// <summary>
        /// No body DTO here. The digest string goes into a request header named digest, the stream
        /// is attached as a file part named file, and the reply is read as a JobDTO.
        /// </summary>
        public JobDTO UploadJobData(long teamId, long jobId, string digest, System.IO.Stream file)
        {
            var request = NewRequest(Method.POST, "/api/teams/{teamId}/jobs/{jobId}/files")
                .Path("teamId", teamId).Path("jobId", jobId).Header("digest", digest).File("file", file);
            return Execute<JobDTO>("UploadJobData", request).Data;
        }
    }
}
