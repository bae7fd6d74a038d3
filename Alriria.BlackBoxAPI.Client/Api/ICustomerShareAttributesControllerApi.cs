using System.Collections.Generic;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
   public interface ICustomerShareAttributesControllerApi : IApiAccessor
   {
      #region Synchronous Operations
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>CustomerShareAttributesDTO</returns>
      CustomerShareAttributesDTO GetCustomerShareAttributesForDataShare (long teamId, long id);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of CustomerShareAttributesDTO</returns>
      ApiResponse< CustomerShareAttributesDTO > GetCustomerShareAttributesForDataShareWithHttpInfo (long teamId, long id);
      /// <summary>
      /// Get customer share attributes for a team
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>List&lt;CustomerShareAttributesDTO&gt;</returns>
      List<CustomerShareAttributesDTO> QueryCustomerShareAttributesForTeam (long teamId, List<long> customerId);

      /// <summary>
      /// Get customer share attributes for a team
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of List&lt;CustomerShareAttributesDTO&gt;</returns>
      ApiResponse< List<CustomerShareAttributesDTO> > QueryCustomerShareAttributesForTeamWithHttpInfo (long teamId, List<long> customerId);
      /// <summary>
      /// Updated customer share attributes for a team
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>CustomerShareAttributesDTO</returns>
      CustomerShareAttributesDTO UpdateCustomerShareAttributes (long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO);

      /// <summary>
      /// Updated customer share attributes for a team
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of CustomerShareAttributesDTO</returns>
      ApiResponse< CustomerShareAttributesDTO > UpdateCustomerShareAttributesWithHttpInfo (long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>CustomerShareAttributesWithFarmsDTO</returns>
      CustomerShareAttributesWithFarmsDTO UpdateCustomerShareSynced (long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of CustomerShareAttributesWithFarmsDTO</returns>
      ApiResponse< CustomerShareAttributesWithFarmsDTO > UpdateCustomerShareSyncedWithHttpInfo (long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO);
      #endregion Synchronous Operations
      #region Asynchronous Operations
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of CustomerShareAttributesDTO</returns>
      System.Threading.Tasks.Task<CustomerShareAttributesDTO> GetCustomerShareAttributesForDataShareAsync (long teamId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (CustomerShareAttributesDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<CustomerShareAttributesDTO>> GetCustomerShareAttributesForDataShareWithHttpInfoAsync (long teamId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Get customer share attributes for a team
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of List&lt;CustomerShareAttributesDTO&gt;</returns>
      System.Threading.Tasks.Task<List<CustomerShareAttributesDTO>> QueryCustomerShareAttributesForTeamAsync (long teamId, List<long> customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Get customer share attributes for a team
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (List&lt;CustomerShareAttributesDTO&gt;)</returns>
      System.Threading.Tasks.Task<ApiResponse<List<CustomerShareAttributesDTO>>> QueryCustomerShareAttributesForTeamWithHttpInfoAsync (long teamId, List<long> customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Updated customer share attributes for a team
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of CustomerShareAttributesDTO</returns>
      System.Threading.Tasks.Task<CustomerShareAttributesDTO> UpdateCustomerShareAttributesAsync (long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Updated customer share attributes for a team
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (CustomerShareAttributesDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<CustomerShareAttributesDTO>> UpdateCustomerShareAttributesWithHttpInfoAsync (long teamId, long customerId, long id, UpdateCustomerShareAttributesDTO updateCustomerShareAttributesDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of CustomerShareAttributesWithFarmsDTO</returns>
      System.Threading.Tasks.Task<CustomerShareAttributesWithFarmsDTO> UpdateCustomerShareSyncedAsync (long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (CustomerShareAttributesWithFarmsDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<CustomerShareAttributesWithFarmsDTO>> UpdateCustomerShareSyncedWithHttpInfoAsync (long teamId, long customerId, long id, UpdateCustomerShareSyncedDTO updateCustomerShareSyncedDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      #endregion Asynchronous Operations
   }
}
