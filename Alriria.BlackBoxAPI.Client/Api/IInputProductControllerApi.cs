using System;
using System.Web;
using System.Net.Mime;
using Alriria.BlackBoxAPI.Client.Client;
using Alriria.BlackBoxAPI.Client.Model;

namespace Alriria.BlackBoxAPI.Client.Api
{
    /// <summary>
    /// Represents a collection of functions to interact with the API endpoints
    /// </summary>
    public interface IInputProductControllerApi : IApiAccessor
    {
        #region Synchronous Operations
        /// <summary>
        /// Create a new fertiliser input Create a new fertiliser input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newFertiliserInputDTO">Details of the input to create (optional)</param>
        /// <returns>FertiliserInputProductDTO</returns>
        FertiliserInputProductDTO AddFertiliserInput(long groupId, NewFertiliserInputDTO newFertiliserInputDTO);

        /// <summary>
        /// Create a new fertiliser input Create a new fertiliser input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newFertiliserInputDTO">Details of the input to create (optional)</param>
        /// <returns>ApiResponse of FertiliserInputProductDTO</returns>
        ApiResponse<FertiliserInputProductDTO> AddFertiliserInputWithHttpInfo(long groupId, NewFertiliserInputDTO newFertiliserInputDTO);
        /// <summary>
        /// Create a new lime input Create a new lime input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newLimeInputDTO">Details of the input to create (optional)</param>
        /// <returns>LimeInputProductDTO</returns>
        LimeInputProductDTO AddLimeInput(long groupId, NewLimeInputDTO newLimeInputDTO);

        /// <summary>
        /// Create a new lime input Create a new lime input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newLimeInputDTO">Details of the input to create (optional)</param>
        /// <returns>ApiResponse of LimeInputProductDTO</returns>
        ApiResponse<LimeInputProductDTO> AddLimeInputWithHttpInfo(long groupId, NewLimeInputDTO newLimeInputDTO);
        /// <summary>
        /// Create a new organic input Create a new organic input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newOrganicInputDTO">Details of the input to create (optional)</param>
        /// <returns>OrganicInputProductDTO</returns>
        OrganicInputProductDTO AddOrganicInput(long groupId, NewOrganicInputDTO newOrganicInputDTO);

        /// <summary>
        /// Create a new organic input Create a new organic input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newOrganicInputDTO">Details of the input to create (optional)</param>
        /// <returns>ApiResponse of OrganicInputProductDTO</returns>
        ApiResponse<OrganicInputProductDTO> AddOrganicInputWithHttpInfo(long groupId, NewOrganicInputDTO newOrganicInputDTO);
        /// <summary>
        /// Delete an input product Delete the specified input product
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="deleteInputProductDTO">Details of the successor input (optional)</param>
        /// <returns>object</returns>
        object DeleteInputProduct(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO);

        /// <summary>
        /// Delete an input product Delete the specified input product
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="deleteInputProductDTO">Details of the successor input (optional)</param>
        /// <returns>ApiResponse of Object(void)</returns>
        ApiResponse<object> DeleteInputProductWithHttpInfo(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO);
        /// <summary>
        /// Get input product by ID Return details for the specified input product
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <returns>object</returns>
        object GetInputProductById(long groupId, long inputId);

        /// <summary>
        /// Get input product by ID Return details for the specified input product
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <returns>ApiResponse of Object(void)</returns>
        ApiResponse<object> GetInputProductByIdWithHttpInfo(long groupId, long inputId);
        /// <summary>
        /// Get input products of the specified group Return a specified page of input products for the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="pageable">Page information - page number and size</param>
        /// <param name="nameSearch">Name search criteria (optional)</param>
        /// <param name="inputType">Input product type (optional)</param>
        /// <returns>PageInputProductDTOType</returns>
        PageInputProductDTOType QueryInputProductsByGroupId(long groupId, Pageable pageable, string nameSearch = null, string inputType = null);

        /// <summary>
        /// Get input products of the specified group Return a specified page of input products for the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="pageable">Page information - page number and size</param>
        /// <param name="nameSearch">Name search criteria (optional)</param>
        /// <param name="inputType">Input product type (optional)</param>
        /// <returns>ApiResponse of PageInputProductDTOType</returns>
        ApiResponse<PageInputProductDTOType> QueryInputProductsByGroupIdWithHttpInfo(long groupId, Pageable pageable, string nameSearch = null, string inputType = null);
        /// <summary>
        /// Update the specified fertiliser input Update the specified fertiliser input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateFertiliserInputDTO">details of the input to create (optional)</param>
        /// <returns>FertiliserInputProductDTO</returns>
        FertiliserInputProductDTO UpdateFertiliserInput(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO);

        /// <summary>
        /// Update the specified fertiliser input Update the specified fertiliser input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateFertiliserInputDTO">details of the input to create (optional)</param>
        /// <returns>ApiResponse of FertiliserInputProductDTO</returns>
        ApiResponse<FertiliserInputProductDTO> UpdateFertiliserInputWithHttpInfo(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO);
        /// <summary>
        /// Update the specified lime input Update the specified lime input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateLimeInputDTO">details of the input to create (optional)</param>
        /// <returns>LimeInputProductDTO</returns>
        LimeInputProductDTO UpdateLimeInput(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO);

        /// <summary>
        /// Update the specified lime input Update the specified lime input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateLimeInputDTO">details of the input to create (optional)</param>
        /// <returns>ApiResponse of LimeInputProductDTO</returns>
        ApiResponse<LimeInputProductDTO> UpdateLimeInputWithHttpInfo(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO);
        /// <summary>
        /// Update the specified organic input Update the specified organic input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateOrganicInputDTO">details of the input to create (optional)</param>
        /// <returns>OrganicInputProductDTO</returns>
        OrganicInputProductDTO UpdateOrganicInput(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO);

        /// <summary>
        /// Update the specified organic input Update the specified organic input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateOrganicInputDTO">details of the input to create (optional)</param>
        /// <returns>ApiResponse of OrganicInputProductDTO</returns>
        ApiResponse<OrganicInputProductDTO> UpdateOrganicInputWithHttpInfo(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO);
        #endregion Synchronous Operations
        #region Asynchronous Operations
        /// <summary>
        /// Create a new fertiliser input Create a new fertiliser input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newFertiliserInputDTO">Details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FertiliserInputProductDTO</returns>
        System.Threading.Tasks.Task<FertiliserInputProductDTO> AddFertiliserInputAsync(long groupId, NewFertiliserInputDTO newFertiliserInputDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Create a new fertiliser input Create a new fertiliser input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newFertiliserInputDTO">Details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FertiliserInputProductDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FertiliserInputProductDTO>> AddFertiliserInputWithHttpInfoAsync(long groupId, NewFertiliserInputDTO newFertiliserInputDTO, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Create a new lime input Create a new lime input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newLimeInputDTO">Details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of LimeInputProductDTO</returns>
        System.Threading.Tasks.Task<LimeInputProductDTO> AddLimeInputAsync(long groupId, NewLimeInputDTO newLimeInputDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Create a new lime input Create a new lime input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newLimeInputDTO">Details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (LimeInputProductDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<LimeInputProductDTO>> AddLimeInputWithHttpInfoAsync(long groupId, NewLimeInputDTO newLimeInputDTO, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Create a new organic input Create a new organic input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newOrganicInputDTO">Details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of OrganicInputProductDTO</returns>
        System.Threading.Tasks.Task<OrganicInputProductDTO> AddOrganicInputAsync(long groupId, NewOrganicInputDTO newOrganicInputDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Create a new organic input Create a new organic input record associated with the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="newOrganicInputDTO">Details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (OrganicInputProductDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<OrganicInputProductDTO>> AddOrganicInputWithHttpInfoAsync(long groupId, NewOrganicInputDTO newOrganicInputDTO, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Delete an input product Delete the specified input product
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="deleteInputProductDTO">Details of the successor input (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of Object</returns>
        System.Threading.Tasks.Task<Object> DeleteInputProductAsync(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Delete an input product Delete the specified input product
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="deleteInputProductDTO">Details of the successor input (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse</returns>
        System.Threading.Tasks.Task<ApiResponse<Object>> DeleteInputProductWithHttpInfoAsync(long groupId, long inputId, DeleteInputProductDTO deleteInputProductDTO, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Get input product by ID Return details for the specified input product
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of Object</returns>
        System.Threading.Tasks.Task<Object> GetInputProductByIdAsync(long groupId, long inputId, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Get input product by ID Return details for the specified input product
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse</returns>
        System.Threading.Tasks.Task<ApiResponse<Object>> GetInputProductByIdWithHttpInfoAsync(long groupId, long inputId, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Get input products of the specified group Return a specified page of input products for the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="pageable">Page information - page number and size</param>
        /// <param name="nameSearch">Name search criteria (optional)</param>
        /// <param name="inputType">Input product type (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of PageInputProductDTOType</returns>
        System.Threading.Tasks.Task<PageInputProductDTOType> QueryInputProductsByGroupIdAsync(long groupId, Pageable pageable, string nameSearch = null, string inputType = null, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Get input products of the specified group Return a specified page of input products for the specified group
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="pageable">Page information - page number and size</param>
        /// <param name="nameSearch">Name search criteria (optional)</param>
        /// <param name="inputType">Input product type (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (PageInputProductDTOType)</returns>
        System.Threading.Tasks.Task<ApiResponse<PageInputProductDTOType>> QueryInputProductsByGroupIdWithHttpInfoAsync(long groupId, Pageable pageable, string nameSearch = null, string inputType = null, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Update the specified fertiliser input Update the specified fertiliser input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateFertiliserInputDTO">details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of FertiliserInputProductDTO</returns>
        System.Threading.Tasks.Task<FertiliserInputProductDTO> UpdateFertiliserInputAsync(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Update the specified fertiliser input Update the specified fertiliser input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateFertiliserInputDTO">details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (FertiliserInputProductDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<FertiliserInputProductDTO>> UpdateFertiliserInputWithHttpInfoAsync(long groupId, long inputId, UpdateFertiliserInputDTO updateFertiliserInputDTO, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Update the specified lime input Update the specified lime input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateLimeInputDTO">details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of LimeInputProductDTO</returns>
        System.Threading.Tasks.Task<LimeInputProductDTO> UpdateLimeInputAsync(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Update the specified lime input Update the specified lime input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateLimeInputDTO">details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (LimeInputProductDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<LimeInputProductDTO>> UpdateLimeInputWithHttpInfoAsync(long groupId, long inputId, UpdateLimeInputDTO updateLimeInputDTO, System.Threading.CancellationToken cancellationToken = default);        /// <summary>
        /// Update the specified organic input Update the specified organic input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateOrganicInputDTO">details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of OrganicInputProductDTO</returns>
        System.Threading.Tasks.Task<OrganicInputProductDTO> UpdateOrganicInputAsync(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO, System.Threading.CancellationToken cancellationToken = default);

        /// <summary>
        /// Update the specified organic input Update the specified organic input with the provided details
        /// </summary>
        /// <exception cref="Alriria.BlackBoxAPI.Client.Client.ApiException">Thrown when fails to make API call</exception>
        /// <param name="groupId">ID of the group</param>
        /// <param name="inputId">ID of the input</param>
        /// <param name="updateOrganicInputDTO">details of the input to create (optional)</param>
        /// <param name="cancellationToken">Cancellation Token to cancel the request.</param>
        /// <returns>Task of ApiResponse (OrganicInputProductDTO)</returns>
        System.Threading.Tasks.Task<ApiResponse<OrganicInputProductDTO>> UpdateOrganicInputWithHttpInfoAsync(long groupId, long inputId, UpdateOrganicInputDTO updateOrganicInputDTO, System.Threading.CancellationToken cancellationToken = default);
        #endregion Asynchronous Operations
    }
}
