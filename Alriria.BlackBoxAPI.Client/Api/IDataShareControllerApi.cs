using System.Collections.Generic;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
   public interface IDataShareControllerApi : IApiAccessor
   {
      #region Synchronous Operations
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>FarmDataShareDTO</returns>
      FarmDataShareDTO ConfirmDataShareInvite (long id, long teamId);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of FarmDataShareDTO</returns>
      ApiResponse< FarmDataShareDTO > ConfirmDataShareInviteWithHttpInfo (long id, long teamId);
      /// <summary>
      /// Create data sharing invite
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>List&lt;InviteFarmDataShareDTO&gt;</returns>
      List<InviteFarmDataShareDTO> CreateDataShareInvite (List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO);

      /// <summary>
      /// Create data sharing invite
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of List&lt;InviteFarmDataShareDTO&gt;</returns>
      ApiResponse< List<InviteFarmDataShareDTO> > CreateDataShareInviteWithHttpInfo (List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>long</returns>
      long DeclineDataShareInvite (long id);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of long</returns>
      ApiResponse< long > DeclineDataShareInviteWithHttpInfo (long id);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>long</returns>
      long DeleteDataShare (long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of long</returns>
      ApiResponse< long > DeleteDataShareWithHttpInfo (long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>long</returns>
      long DeleteDataShareAsRecipient (long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of long</returns>
      ApiResponse< long > DeleteDataShareAsRecipientWithHttpInfo (long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>long</returns>
      long FarmInviteTeamIdCheck (long farmId);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of long</returns>
      ApiResponse< long > FarmInviteTeamIdCheckWithHttpInfo (long farmId);
      /// <summary>
      /// Get data sharing model by data share id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>FarmDataShareDTO</returns>
      FarmDataShareDTO GetDataShareById (long teamId, long dataShareId);

      /// <summary>
      /// Get data sharing model by data share id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of FarmDataShareDTO</returns>
      ApiResponse< FarmDataShareDTO > GetDataShareByIdWithHttpInfo (long teamId, long dataShareId);
      /// <summary>
      /// Get data share model by id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>FarmDataShareDTO</returns>
      FarmDataShareDTO GetDataShareByIdAsRecipient (long teamId, long dataShareId);

      /// <summary>
      /// Get data share model by id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of FarmDataShareDTO</returns>
      ApiResponse< FarmDataShareDTO > GetDataShareByIdAsRecipientWithHttpInfo (long teamId, long dataShareId);
      /// <summary>
      /// Get data sharing model for a customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>FarmDataShareDTO</returns>
      FarmDataShareDTO GetDataShareForCustomer (long teamId, long customerId);

      /// <summary>
      /// Get data sharing model for a customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of FarmDataShareDTO</returns>
      ApiResponse< FarmDataShareDTO > GetDataShareForCustomerWithHttpInfo (long teamId, long customerId);
      /// <summary>
      /// Get data sharing model by farm id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>FarmDataShareDTO</returns>
      FarmDataShareDTO GetDataShareForFarm (long teamId, long farmId);

      /// <summary>
      /// Get data sharing model by farm id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of FarmDataShareDTO</returns>
      ApiResponse< FarmDataShareDTO > GetDataShareForFarmWithHttpInfo (long teamId, long farmId);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>List&lt;InviteFarmDataShareDTO&gt;</returns>
      List<InviteFarmDataShareDTO> GetDataShareInvitesForUser ();

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of List&lt;InviteFarmDataShareDTO&gt;</returns>
      ApiResponse< List<InviteFarmDataShareDTO> > GetDataShareInvitesForUserWithHttpInfo ();
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>List&lt;FarmDataShareDTO&gt;</returns>
      List<FarmDataShareDTO> GetDataSharesForCustomer (long teamId, long customerId);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of List&lt;FarmDataShareDTO&gt;</returns>
      ApiResponse< List<FarmDataShareDTO> > GetDataSharesForCustomerWithHttpInfo (long teamId, long customerId);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>List&lt;FarmDataShareDTO&gt;</returns>
      List<FarmDataShareDTO> GetDataSharesForFarm (long teamId, long farmId);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of List&lt;FarmDataShareDTO&gt;</returns>
      ApiResponse< List<FarmDataShareDTO> > GetDataSharesForFarmWithHttpInfo (long teamId, long farmId);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>bool</returns>
      bool TransferDataShare (long teamId, long id);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of bool</returns>
      ApiResponse< bool > TransferDataShareWithHttpInfo (long teamId, long id);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>FarmDataShareDTO</returns>
      FarmDataShareDTO UpdateDataShare (long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of FarmDataShareDTO</returns>
      ApiResponse< FarmDataShareDTO > UpdateDataShareWithHttpInfo (long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO);
      #endregion Synchronous Operations
      #region Asynchronous Operations
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of FarmDataShareDTO</returns>
      System.Threading.Tasks.Task<FarmDataShareDTO> ConfirmDataShareInviteAsync (long id, long teamId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (FarmDataShareDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<FarmDataShareDTO>> ConfirmDataShareInviteWithHttpInfoAsync (long id, long teamId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Create data sharing invite
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of List&lt;InviteFarmDataShareDTO&gt;</returns>
      System.Threading.Tasks.Task<List<InviteFarmDataShareDTO>> CreateDataShareInviteAsync (List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Create data sharing invite
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (List&lt;InviteFarmDataShareDTO&gt;)</returns>
      System.Threading.Tasks.Task<ApiResponse<List<InviteFarmDataShareDTO>>> CreateDataShareInviteWithHttpInfoAsync (List<NewFarmDataShareInviteDTO> newFarmDataShareInviteDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of long</returns>
      System.Threading.Tasks.Task<long> DeclineDataShareInviteAsync (long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (long)</returns>
      System.Threading.Tasks.Task<ApiResponse<long>> DeclineDataShareInviteWithHttpInfoAsync (long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of long</returns>
      System.Threading.Tasks.Task<long> DeleteDataShareAsync (long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (long)</returns>
      System.Threading.Tasks.Task<ApiResponse<long>> DeleteDataShareWithHttpInfoAsync (long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of long</returns>
      System.Threading.Tasks.Task<long> DeleteDataShareAsRecipientAsync (long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (long)</returns>
      System.Threading.Tasks.Task<ApiResponse<long>> DeleteDataShareAsRecipientWithHttpInfoAsync (long teamId, long id, DeleteFarmDataShareDTO deleteFarmDataShareDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of long</returns>
      System.Threading.Tasks.Task<long> FarmInviteTeamIdCheckAsync (long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (long)</returns>
      System.Threading.Tasks.Task<ApiResponse<long>> FarmInviteTeamIdCheckWithHttpInfoAsync (long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Get data sharing model by data share id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of FarmDataShareDTO</returns>
      System.Threading.Tasks.Task<FarmDataShareDTO> GetDataShareByIdAsync (long teamId, long dataShareId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Get data sharing model by data share id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (FarmDataShareDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<FarmDataShareDTO>> GetDataShareByIdWithHttpInfoAsync (long teamId, long dataShareId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Get data share model by id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of FarmDataShareDTO</returns>
      System.Threading.Tasks.Task<FarmDataShareDTO> GetDataShareByIdAsRecipientAsync (long teamId, long dataShareId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Get data share model by id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (FarmDataShareDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<FarmDataShareDTO>> GetDataShareByIdAsRecipientWithHttpInfoAsync (long teamId, long dataShareId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Get data sharing model for a customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of FarmDataShareDTO</returns>
      System.Threading.Tasks.Task<FarmDataShareDTO> GetDataShareForCustomerAsync (long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Get data sharing model for a customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (FarmDataShareDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<FarmDataShareDTO>> GetDataShareForCustomerWithHttpInfoAsync (long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Get data sharing model by farm id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of FarmDataShareDTO</returns>
      System.Threading.Tasks.Task<FarmDataShareDTO> GetDataShareForFarmAsync (long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Get data sharing model by farm id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (FarmDataShareDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<FarmDataShareDTO>> GetDataShareForFarmWithHttpInfoAsync (long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of List&lt;InviteFarmDataShareDTO&gt;</returns>
      System.Threading.Tasks.Task<List<InviteFarmDataShareDTO>> GetDataShareInvitesForUserAsync (System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (List&lt;InviteFarmDataShareDTO&gt;)</returns>
      System.Threading.Tasks.Task<ApiResponse<List<InviteFarmDataShareDTO>>> GetDataShareInvitesForUserWithHttpInfoAsync (System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of List&lt;FarmDataShareDTO&gt;</returns>
      System.Threading.Tasks.Task<List<FarmDataShareDTO>> GetDataSharesForCustomerAsync (long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (List&lt;FarmDataShareDTO&gt;)</returns>
      System.Threading.Tasks.Task<ApiResponse<List<FarmDataShareDTO>>> GetDataSharesForCustomerWithHttpInfoAsync (long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of List&lt;FarmDataShareDTO&gt;</returns>
      System.Threading.Tasks.Task<List<FarmDataShareDTO>> GetDataSharesForFarmAsync (long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (List&lt;FarmDataShareDTO&gt;)</returns>
      System.Threading.Tasks.Task<ApiResponse<List<FarmDataShareDTO>>> GetDataSharesForFarmWithHttpInfoAsync (long teamId, long farmId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of bool</returns>
      System.Threading.Tasks.Task<bool> TransferDataShareAsync (long teamId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (bool)</returns>
      System.Threading.Tasks.Task<ApiResponse<bool>> TransferDataShareWithHttpInfoAsync (long teamId, long id, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of FarmDataShareDTO</returns>
      System.Threading.Tasks.Task<FarmDataShareDTO> UpdateDataShareAsync (long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (FarmDataShareDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<FarmDataShareDTO>> UpdateDataShareWithHttpInfoAsync (long teamId, long id, UpdateFarmDataShareDTO updateFarmDataShareDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      #endregion Asynchronous Operations
   }
}
