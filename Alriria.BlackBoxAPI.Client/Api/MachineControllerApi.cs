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
    public partial class MachineControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="MachineControllerApi"/> class on the default configuration.
        /// </summary>
        public MachineControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="MachineControllerApi"/> class with its own base path.
        /// </summary>
        public MachineControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="MachineControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public MachineControllerApi(Configuration configuration)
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

        public MachineDTO AddMachine(long groupId, NewMachineDTO newMachineDTO)
        {
            var request = NewRequest(Method.POST, "/api/groups/{groupId}/machines", newMachineDTO)
                .Path("groupId", groupId);
            return Execute<MachineDTO>("AddMachine", request).Data;
        }

        public MachineDTO DeleteMachine(long groupId, long machineId, DeleteMachineDTO deleteMachineDTO)
        {
            var request = NewRequest(Method.DELETE, "/api/groups/{groupId}/machines/{machineId}", deleteMachineDTO)
                .Path("groupId", groupId).Path("machineId", machineId);
            return Execute<MachineDTO>("DeleteMachine", request).Data;
        }

        public MachineDTO UpdateMachine(long groupId, long machineId, UpdateMachineDTO updateMachineDTO)
        {
            var request = NewRequest(Method.PUT, "/api/groups/{groupId}/machines/{machineId}", updateMachineDTO)
                .Path("groupId", groupId).Path("machineId", machineId);
            return Execute<MachineDTO>("UpdateMachine", request).Data;
        }

        public PageMachineDTO QueryMachinesByGroupId(long groupId, Pageable pageable, string nameSearch = null)
        {
            var request = NewRequest(Method.GET, "/api/groups/{groupId}/machines")
                .Path("groupId", groupId).Query("pageable", pageable).Query("nameSearch", nameSearch);
            return Execute<PageMachineDTO>("QueryMachinesByGroupId", request).Data;
        }
    }
}
