using System.Collections.Generic;
using RestSharp;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
   public interface ICustomerControllerApi : IApiAccessor
   {
      #region Synchronous Operations
      /// <summary>
      /// Add customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>CustomerDTO</returns>
      CustomerDTO AddCustomer (long teamId, NewCustomerDTO newCustomerDTO);

      /// <summary>
      /// Add customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of CustomerDTO</returns>
      ApiResponse< CustomerDTO > AddCustomerWithHttpInfo (long teamId, NewCustomerDTO newCustomerDTO);
      /// <summary>
      /// Can customer be deleted
      /// </summary>
      /// <remarks>
      /// true if customer can be deleted, false if customer cannot be deleted
      /// </remarks>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>bool</returns>
      bool CanDeleteCustomer (long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO);

      /// <summary>
      /// Can customer be deleted
      /// </summary>
      /// <remarks>
      /// true if customer can be deleted, false if customer cannot be deleted
      /// </remarks>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of bool</returns>
      ApiResponse< bool > CanDeleteCustomerWithHttpInfo (long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>long</returns>
      long DeleteCustomer (long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of long</returns>
      ApiResponse< long > DeleteCustomerWithHttpInfo (long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO);
      /// <summary>
      /// Get customer by external reference id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>CustomerDTO</returns>
      CustomerDTO GetCustomerByExternalReferenceId (long teamId, string externalReferenceId);

      /// <summary>
      /// Get customer by external reference id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of CustomerDTO</returns>
      ApiResponse< CustomerDTO > GetCustomerByExternalReferenceIdWithHttpInfo (long teamId, string externalReferenceId);
      /// <summary>
      /// Get customer by id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>CustomerDTO</returns>
      CustomerDTO GetCustomerById (long teamId, long customerId);

      /// <summary>
      /// Get customer by id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of CustomerDTO</returns>
      ApiResponse< CustomerDTO > GetCustomerByIdWithHttpInfo (long teamId, long customerId);
      /// <summary>
      /// Query customers by ids and optional name search.
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <param name="nameSearch"> (optional)</param>
      /// <returns>PageCustomerDTO</returns>
      PageCustomerDTO QueryCustomersByTeamId (List<long> teamId, Pageable pageable, string nameSearch = null);

      /// <summary>
      /// Query customers by ids and optional name search.
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <param name="nameSearch"> (optional)</param>
      /// <returns>ApiResponse of PageCustomerDTO</returns>
      ApiResponse< PageCustomerDTO > QueryCustomersByTeamIdWithHttpInfo (List<long> teamId, Pageable pageable, string nameSearch = null);
      /// <summary>
      /// Query customers with their farms by ids and optional name search.
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <param name="nameSearch"> (optional)</param>
      /// <returns>PageCustomerWithFarmsWithoutFieldsDTO</returns>
      PageCustomerWithFarmsWithoutFieldsDTO QueryCustomersWithFarmsByTeamId (List<long> teamId, Pageable pageable, string nameSearch = null);

      /// <summary>
      /// Query customers with their farms by ids and optional name search.
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <param name="nameSearch"> (optional)</param>
      /// <returns>ApiResponse of PageCustomerWithFarmsWithoutFieldsDTO</returns>
      ApiResponse< PageCustomerWithFarmsWithoutFieldsDTO > QueryCustomersWithFarmsByTeamIdWithHttpInfo (List<long> teamId, Pageable pageable, string nameSearch = null);
      /// <summary>
      /// Update customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>CustomerDTO</returns>
      CustomerDTO UpdateCustomer (long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO);

      /// <summary>
      /// Update customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of CustomerDTO</returns>
      ApiResponse< CustomerDTO > UpdateCustomerWithHttpInfo (long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO);
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>CustomerWithFarmsDTO</returns>
      CustomerWithFarmsDTO UpdateCustomerSynced (long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO);

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>ApiResponse of CustomerWithFarmsDTO</returns>
      ApiResponse< CustomerWithFarmsDTO > UpdateCustomerSyncedWithHttpInfo (long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO);
      #endregion Synchronous Operations
      #region Asynchronous Operations
      /// <summary>
      /// Add customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of CustomerDTO</returns>
      System.Threading.Tasks.Task<CustomerDTO> AddCustomerAsync (long teamId, NewCustomerDTO newCustomerDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Add customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (CustomerDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<CustomerDTO>> AddCustomerWithHttpInfoAsync (long teamId, NewCustomerDTO newCustomerDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Can customer be deleted
      /// </summary>
      /// <remarks>
      /// true if customer can be deleted, false if customer cannot be deleted
      /// </remarks>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of bool</returns>
      System.Threading.Tasks.Task<bool> CanDeleteCustomerAsync (long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Can customer be deleted
      /// </summary>
      /// <remarks>
      /// true if customer can be deleted, false if customer cannot be deleted
      /// </remarks>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (bool)</returns>
      System.Threading.Tasks.Task<ApiResponse<bool>> CanDeleteCustomerWithHttpInfoAsync (long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of long</returns>
      System.Threading.Tasks.Task<long> DeleteCustomerAsync (long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (long)</returns>
      System.Threading.Tasks.Task<ApiResponse<long>> DeleteCustomerWithHttpInfoAsync (long teamId, long customerId, DeleteCustomerDTO deleteCustomerDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Get customer by external reference id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of CustomerDTO</returns>
      System.Threading.Tasks.Task<CustomerDTO> GetCustomerByExternalReferenceIdAsync (long teamId, string externalReferenceId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Get customer by external reference id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (CustomerDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<CustomerDTO>> GetCustomerByExternalReferenceIdWithHttpInfoAsync (long teamId, string externalReferenceId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Get customer by id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of CustomerDTO</returns>
      System.Threading.Tasks.Task<CustomerDTO> GetCustomerByIdAsync (long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Get customer by id
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (CustomerDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<CustomerDTO>> GetCustomerByIdWithHttpInfoAsync (long teamId, long customerId, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Query customers by ids and optional name search.
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <param name="nameSearch"> (optional)</param>
      /// <returns>Task of PageCustomerDTO</returns>
      System.Threading.Tasks.Task<PageCustomerDTO> QueryCustomersByTeamIdAsync (List<long> teamId, Pageable pageable, string nameSearch = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Query customers by ids and optional name search.
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <param name="nameSearch"> (optional)</param>
      /// <returns>Task of ApiResponse (PageCustomerDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<PageCustomerDTO>> QueryCustomersByTeamIdWithHttpInfoAsync (List<long> teamId, Pageable pageable, string nameSearch = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Query customers with their farms by ids and optional name search.
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <param name="nameSearch"> (optional)</param>
      /// <returns>Task of PageCustomerWithFarmsWithoutFieldsDTO</returns>
      System.Threading.Tasks.Task<PageCustomerWithFarmsWithoutFieldsDTO> QueryCustomersWithFarmsByTeamIdAsync (List<long> teamId, Pageable pageable, string nameSearch = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Query customers with their farms by ids and optional name search.
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <param name="nameSearch"> (optional)</param>
      /// <returns>Task of ApiResponse (PageCustomerWithFarmsWithoutFieldsDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<PageCustomerWithFarmsWithoutFieldsDTO>> QueryCustomersWithFarmsByTeamIdWithHttpInfoAsync (List<long> teamId, Pageable pageable, string nameSearch = null, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <summary>
      /// Update customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of CustomerDTO</returns>
      System.Threading.Tasks.Task<CustomerDTO> UpdateCustomerAsync (long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <summary>
      /// Update customer
      /// </summary>
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (CustomerDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<CustomerDTO>> UpdateCustomerWithHttpInfoAsync (long teamId, long customerId, UpdateCustomerDTO updateCustomerDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of CustomerWithFarmsDTO</returns>
      System.Threading.Tasks.Task<CustomerWithFarmsDTO> UpdateCustomerSyncedAsync (long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));

      /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
      /// <returns>Task of ApiResponse (CustomerWithFarmsDTO)</returns>
      System.Threading.Tasks.Task<ApiResponse<CustomerWithFarmsDTO>> UpdateCustomerSyncedWithHttpInfoAsync (long teamId, long customerId, UpdateSyncStatusDTO updateSyncStatusDTO, System.Threading.CancellationToken cancellationToken = default(System.Threading.CancellationToken));
      #endregion Asynchronous Operations
   }
}
