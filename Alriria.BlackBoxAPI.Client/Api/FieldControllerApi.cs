/*
 * Calls the field and soil reference endpoints of the REST API through the ApiClient held by
 * Configuration. Each operation has one private builder that creates a fresh request from a verb,
 * a path template and an optional body. The builder binds ids to path placeholders and other
 * values to query parameters. Four public variants share that builder: synchronous or
 * asynchronous, returning either the decoded body or the whole ApiResponse. Most routes sit under
 * a team id, but the soil texture and soil type lookups take only a country or a region.
 * Configuration and ExceptionFactory are read at call time, so changing them affects every later
 * request.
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
    public partial class FieldControllerApi : IFieldControllerApi
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="FieldControllerApi"/> class on the default configuration.
        /// </summary>
        public FieldControllerApi() : this((Configuration) null)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="FieldControllerApi"/> class with its own base path.
        /// </summary>
        public FieldControllerApi(String basePath) : this(new Configuration { BasePath = basePath })
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="FieldControllerApi"/> class using a Configuration object
        /// (null: the shared default configuration).
        /// </summary>
        public FieldControllerApi(Configuration configuration)
        {
            // Passing null selects the shared Configuration.Default, which means settings changed
            // on that default also apply to this client.
            Configuration = configuration ?? Configuration.Default;
            // The exception factory is copied from Configuration when the instance is constructed.
            // Assigning a new ExceptionFactory later changes how only subsequent calls build their
            // exceptions.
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
            // The RestClient's BaseUrl is read on each call. It reflects the current ApiClient
            // rather than the string given to the constructor.
            return Configuration.ApiClient.RestClient.BaseUrl.ToString();
        }

        /// <summary>
        /// Every request builder in this class funnels through here. The GET and query-only
        /// builders leave the body null.
        /// </summary>
        private IRestRequest NewRequest(Method method, string path, object body = null)
        {
            return Configuration.ApiClient.NewRequest(method, path, body);
        }

        /// <summary>
        /// Each caller supplies only the operation name and the request, so returnType always stays
        /// null. This instance's ExceptionFactory goes along with every request.
        /// </summary>
        private ApiResponse<T> Execute<T>(string methodName, IRestRequest request, Type returnType = null)
        {
            return Configuration.ApiClient.Execute<T>(methodName, request, ExceptionFactory, returnType);
        }

        /// <summary>
        /// No default token here; the public async wrappers pass the default CancellationToken,
        /// which never cancels, when none is supplied.
        /// </summary>
        private Task<ApiResponse<T>> ExecuteAsync<T>(string methodName, IRestRequest request,
            CancellationToken cancellationToken)
        {
            return Configuration.ApiClient.ExecuteAsync<T>(methodName, request, ExceptionFactory, cancellationToken);
        }

        /// <summary>
        /// Fields are created under a farm, not directly under the team. teamId 4 and farmId 9 post
        /// newFieldDTO to /api/teams/4/farms/9/fields.
        /// </summary>
        private IRestRequest AddFieldRequest(long teamId, long farmId, NewFieldDTO newFieldDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/farms/{farmId}/fields", newFieldDTO)
                .Path("teamId", teamId).Path("farmId", farmId);
        /// <summary>
        /// Keeps only Data from the WithHttpInfo call; status and other response details are lost.
        /// </summary>
        public FieldDTO AddField(long teamId, long farmId, NewFieldDTO newFieldDTO)
            => AddFieldWithHttpInfo(teamId, farmId, newFieldDTO).Data;
        public ApiResponse<FieldDTO> AddFieldWithHttpInfo(long teamId, long farmId, NewFieldDTO newFieldDTO)
            => Execute<FieldDTO>("AddField", AddFieldRequest(teamId, farmId, newFieldDTO));
        /// <summary>
        /// ConfigureAwait(false) lets the continuation run off the caller's synchronization context
        /// before Data is read.
        /// </summary>
        public async Task<FieldDTO> AddFieldAsync(long teamId, long farmId, NewFieldDTO newFieldDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldDTO>("AddField", AddFieldRequest(teamId, farmId, newFieldDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FieldDTO>> AddFieldWithHttpInfoAsync(long teamId, long farmId, NewFieldDTO newFieldDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldDTO>("AddField", AddFieldRequest(teamId, farmId, newFieldDTO), cancellationToken);

        /// <summary>
        /// The check is a POST because deleteFieldDTO travels as its body. The server's answer is
        /// decoded as a bool.
        /// </summary>
        private IRestRequest CanDeleteFieldRequest(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO)
            => NewRequest(Method.POST, "/api/teams/{teamId}/fields/{fieldId}/can-delete", deleteFieldDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId);
        /// <summary>
        /// Returns the bool alone. Use CanDeleteFieldWithHttpInfo when the HTTP details of the
        /// check matter.
        /// </summary>
        public bool CanDeleteField(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO)
            => CanDeleteFieldWithHttpInfo(teamId, fieldId, deleteFieldDTO).Data;
        public ApiResponse<bool> CanDeleteFieldWithHttpInfo(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO)
            => Execute<bool>("CanDeleteField", CanDeleteFieldRequest(teamId, fieldId, deleteFieldDTO));
        public async Task<bool> CanDeleteFieldAsync(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<bool>("CanDeleteField", CanDeleteFieldRequest(teamId, fieldId, deleteFieldDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<bool>> CanDeleteFieldWithHttpInfoAsync(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<bool>("CanDeleteField", CanDeleteFieldRequest(teamId, fieldId, deleteFieldDTO), cancellationToken);

        /// <summary>
        /// A DELETE that carries a body, the same DeleteFieldDTO type that the can-delete check
        /// takes. The reply is decoded as a long.
        /// </summary>
        private IRestRequest DeleteFieldRequest(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO)
            => NewRequest(Method.DELETE, "/api/teams/{teamId}/fields/{fieldId}", deleteFieldDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId);
        /// <summary>
        /// Returns the long decoded from the body of the delete reply.
        /// </summary>
        public long DeleteField(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO)
            => DeleteFieldWithHttpInfo(teamId, fieldId, deleteFieldDTO).Data;
        public ApiResponse<long> DeleteFieldWithHttpInfo(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO)
            => Execute<long>("DeleteField", DeleteFieldRequest(teamId, fieldId, deleteFieldDTO));
        public async Task<long> DeleteFieldAsync(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<long>("DeleteField", DeleteFieldRequest(teamId, fieldId, deleteFieldDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<long>> DeleteFieldWithHttpInfoAsync(long teamId, long fieldId, DeleteFieldDTO deleteFieldDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<long>("DeleteField", DeleteFieldRequest(teamId, fieldId, deleteFieldDTO), cancellationToken);

        /// <summary>
        /// The single-field external lookup puts the string reference in the path, under the same
        /// fields/external prefix that the batch lookup uses.
        /// </summary>
        private IRestRequest GetFieldByExternalReferenceIdRequest(long teamId, string externalReferenceId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/fields/external/{externalReferenceId}")
                .Path("teamId", teamId).Path("externalReferenceId", externalReferenceId);
        /// <summary>
        /// Returns one FieldDTO for the given external reference within the team.
        /// </summary>
        public FieldDTO GetFieldByExternalReferenceId(long teamId, string externalReferenceId)
            => GetFieldByExternalReferenceIdWithHttpInfo(teamId, externalReferenceId).Data;
        public ApiResponse<FieldDTO> GetFieldByExternalReferenceIdWithHttpInfo(long teamId, string externalReferenceId)
            => Execute<FieldDTO>("GetFieldByExternalReferenceId", GetFieldByExternalReferenceIdRequest(teamId, externalReferenceId));
        public async Task<FieldDTO> GetFieldByExternalReferenceIdAsync(long teamId, string externalReferenceId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldDTO>("GetFieldByExternalReferenceId", GetFieldByExternalReferenceIdRequest(teamId, externalReferenceId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FieldDTO>> GetFieldByExternalReferenceIdWithHttpInfoAsync(long teamId, string externalReferenceId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldDTO>("GetFieldByExternalReferenceId", GetFieldByExternalReferenceIdRequest(teamId, externalReferenceId), cancellationToken);

        /// <summary>
        /// The same URL serves the GET here and the PUT in UpdateFieldRequest. Only the verb and
        /// the body tell them apart.
        /// </summary>
        private IRestRequest GetFieldByIdRequest(long teamId, long fieldId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/fields/{fieldId}")
                .Path("teamId", teamId).Path("fieldId", fieldId);
        public FieldDTO GetFieldById(long teamId, long fieldId)
            => GetFieldByIdWithHttpInfo(teamId, fieldId).Data;
        public ApiResponse<FieldDTO> GetFieldByIdWithHttpInfo(long teamId, long fieldId)
            => Execute<FieldDTO>("GetFieldById", GetFieldByIdRequest(teamId, fieldId));
        public async Task<FieldDTO> GetFieldByIdAsync(long teamId, long fieldId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldDTO>("GetFieldById", GetFieldByIdRequest(teamId, fieldId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FieldDTO>> GetFieldByIdWithHttpInfoAsync(long teamId, long fieldId, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldDTO>("GetFieldById", GetFieldByIdRequest(teamId, fieldId), cancellationToken);

        /// <summary>
        /// The batch lookup keeps the path at fields/external and passes its values as query
        /// parameters. The whole referenceId list goes under one name, and Query decides how
        /// several values are written. source is added as a second parameter.
        /// </summary>
        private IRestRequest GetFieldsByExternalIdsRequest(long teamId, List<string> referenceId, string source)
            => NewRequest(Method.GET, "/api/teams/{teamId}/fields/external")
                .Path("teamId", teamId).Query("referenceId", referenceId).Query("source", source);
        /// <summary>
        /// Returns the decoded list of fields for the given reference ids and source.
        /// </summary>
        public List<FieldDTO> GetFieldsByExternalIds(long teamId, List<string> referenceId, string source)
            => GetFieldsByExternalIdsWithHttpInfo(teamId, referenceId, source).Data;
        public ApiResponse<List<FieldDTO>> GetFieldsByExternalIdsWithHttpInfo(long teamId, List<string> referenceId, string source)
            => Execute<List<FieldDTO>>("GetFieldsByExternalIds", GetFieldsByExternalIdsRequest(teamId, referenceId, source));
        /// <summary>
        /// Awaits the full response and then reads Data, so the caller gets the list directly.
        /// </summary>
        public async Task<List<FieldDTO>> GetFieldsByExternalIdsAsync(long teamId, List<string> referenceId, string source, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<FieldDTO>>("GetFieldsByExternalIds", GetFieldsByExternalIdsRequest(teamId, referenceId, source), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<FieldDTO>>> GetFieldsByExternalIdsWithHttpInfoAsync(long teamId, List<string> referenceId, string source, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<FieldDTO>>("GetFieldsByExternalIds", GetFieldsByExternalIdsRequest(teamId, referenceId, source), cancellationToken);

        /// <summary>
        /// Lists the fields of one farm with a GET to the same path that AddFieldRequest posts to.
        /// </summary>
        private IRestRequest GetFieldsByFarmIdRequest(long teamId, long farmId)
            => NewRequest(Method.GET, "/api/teams/{teamId}/farms/{farmId}/fields")
                .Path("teamId", teamId).Path("farmId", farmId);
        public List<FieldDTO> GetFieldsByFarmId(long teamId, long farmId)
            => GetFieldsByFarmIdWithHttpInfo(teamId, farmId).Data;
        public ApiResponse<List<FieldDTO>> GetFieldsByFarmIdWithHttpInfo(long teamId, long farmId)
            => Execute<List<FieldDTO>>("GetFieldsByFarmId", GetFieldsByFarmIdRequest(teamId, farmId));
        public async Task<List<FieldDTO>> GetFieldsByFarmIdAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<FieldDTO>>("GetFieldsByFarmId", GetFieldsByFarmIdRequest(teamId, farmId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<FieldDTO>>> GetFieldsByFarmIdWithHttpInfoAsync(long teamId, long farmId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<FieldDTO>>("GetFieldsByFarmId", GetFieldsByFarmIdRequest(teamId, farmId), cancellationToken);

        /// <summary>
        /// A lookup with no team or path ids; the country is the only input and is sent as a query
        /// parameter.
        /// </summary>
        private IRestRequest GetSoilTexturesByCountryRequest(string country)
            => NewRequest(Method.GET, "/api/soil-textures")
                .Query("country", country);
        /// <summary>
        /// Returns the soil textures decoded as a List&lt;SoilTextureDTO&gt;.
        /// </summary>
        public List<SoilTextureDTO> GetSoilTexturesByCountry(string country)
            => GetSoilTexturesByCountryWithHttpInfo(country).Data;
        public ApiResponse<List<SoilTextureDTO>> GetSoilTexturesByCountryWithHttpInfo(string country)
            => Execute<List<SoilTextureDTO>>("GetSoilTexturesByCountry", GetSoilTexturesByCountryRequest(country));
        public async Task<List<SoilTextureDTO>> GetSoilTexturesByCountryAsync(string country, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<SoilTextureDTO>>("GetSoilTexturesByCountry", GetSoilTexturesByCountryRequest(country), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<SoilTextureDTO>>> GetSoilTexturesByCountryWithHttpInfoAsync(string country, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<SoilTextureDTO>>("GetSoilTexturesByCountry", GetSoilTexturesByCountryRequest(country), cancellationToken);

        /// <summary>
        /// Keyed only by region id, bound to the regionId placeholder, with no team scope.
        /// </summary>
        private IRestRequest GetSoilTypeByRegionIdRequest(long regionId)
            => NewRequest(Method.GET, "/api/regions/{regionId}/soil-types")
                .Path("regionId", regionId);
        public List<SoilTypeDTO> GetSoilTypeByRegionId(long regionId)
            => GetSoilTypeByRegionIdWithHttpInfo(regionId).Data;
        public ApiResponse<List<SoilTypeDTO>> GetSoilTypeByRegionIdWithHttpInfo(long regionId)
            => Execute<List<SoilTypeDTO>>("GetSoilTypeByRegionId", GetSoilTypeByRegionIdRequest(regionId));
        public async Task<List<SoilTypeDTO>> GetSoilTypeByRegionIdAsync(long regionId, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<List<SoilTypeDTO>>("GetSoilTypeByRegionId", GetSoilTypeByRegionIdRequest(regionId), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<List<SoilTypeDTO>>> GetSoilTypeByRegionIdWithHttpInfoAsync(long regionId, CancellationToken cancellationToken = default)
            => ExecuteAsync<List<SoilTypeDTO>>("GetSoilTypeByRegionId", GetSoilTypeByRegionIdRequest(regionId), cancellationToken);

        /// <summary>
        /// A PUT to the move sub-path of the field, with moveFieldDTO as the body. The reply is
        /// decoded as the FieldDTO.
        /// </summary>
        private IRestRequest MoveFieldRequest(long teamId, long fieldId, MoveFieldDTO moveFieldDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/move", moveFieldDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId);
        /// <summary>
        /// Returns the FieldDTO from the move response and drops the remaining response details.
        /// </summary>
        public FieldDTO MoveField(long teamId, long fieldId, MoveFieldDTO moveFieldDTO)
            => MoveFieldWithHttpInfo(teamId, fieldId, moveFieldDTO).Data;
        public ApiResponse<FieldDTO> MoveFieldWithHttpInfo(long teamId, long fieldId, MoveFieldDTO moveFieldDTO)
            => Execute<FieldDTO>("MoveField", MoveFieldRequest(teamId, fieldId, moveFieldDTO));
        public async Task<FieldDTO> MoveFieldAsync(long teamId, long fieldId, MoveFieldDTO moveFieldDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldDTO>("MoveField", MoveFieldRequest(teamId, fieldId, moveFieldDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FieldDTO>> MoveFieldWithHttpInfoAsync(long teamId, long fieldId, MoveFieldDTO moveFieldDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldDTO>("MoveField", MoveFieldRequest(teamId, fieldId, moveFieldDTO), cancellationToken);

        /// <summary>
        /// A PUT with updateFieldDTO to the field's own URL. The reply is decoded as the FieldDTO.
        /// </summary>
        private IRestRequest UpdateFieldRequest(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}", updateFieldDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId);
        public FieldDTO UpdateField(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO)
            => UpdateFieldWithHttpInfo(teamId, fieldId, updateFieldDTO).Data;
        public ApiResponse<FieldDTO> UpdateFieldWithHttpInfo(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO)
            => Execute<FieldDTO>("UpdateField", UpdateFieldRequest(teamId, fieldId, updateFieldDTO));
        public async Task<FieldDTO> UpdateFieldAsync(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldDTO>("UpdateField", UpdateFieldRequest(teamId, fieldId, updateFieldDTO), cancellationToken).ConfigureAwait(false)).Data;
        public Task<ApiResponse<FieldDTO>> UpdateFieldWithHttpInfoAsync(long teamId, long fieldId, UpdateFieldDTO updateFieldDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldDTO>("UpdateField", UpdateFieldRequest(teamId, fieldId, updateFieldDTO), cancellationToken);

        /// <summary>
        /// The sync status update uses the synced sub-path and the same UpdateSyncStatusDTO type as
        /// the farm version. The reply is decoded as FieldWithFarmAndCustomerDTO.
        /// </summary>
        private IRestRequest UpdateFieldSyncedRequest(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => NewRequest(Method.PUT, "/api/teams/{teamId}/fields/{fieldId}/synced", updateSyncStatusDTO)
                .Path("teamId", teamId).Path("fieldId", fieldId);
        /// <summary>
        /// Returns only the decoded FieldWithFarmAndCustomerDTO.
        /// </summary>
        public FieldWithFarmAndCustomerDTO UpdateFieldSynced(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => UpdateFieldSyncedWithHttpInfo(teamId, fieldId, updateSyncStatusDTO).Data;
        public ApiResponse<FieldWithFarmAndCustomerDTO> UpdateFieldSyncedWithHttpInfo(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO)
            => Execute<FieldWithFarmAndCustomerDTO>("UpdateFieldSynced", UpdateFieldSyncedRequest(teamId, fieldId, updateSyncStatusDTO));
        public async Task<FieldWithFarmAndCustomerDTO> UpdateFieldSyncedAsync(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO, CancellationToken cancellationToken = default)
            => (await ExecuteAsync<FieldWithFarmAndCustomerDTO>("UpdateFieldSynced", UpdateFieldSyncedRequest(teamId, fieldId, updateSyncStatusDTO), cancellationToken).ConfigureAwait(false)).Data;
        /// <summary>
        /// The ApiResponse task is returned without awaiting it, so the caller awaits it and reads
        /// Data along with the rest of the response.
        /// </summary>
        public Task<ApiResponse<FieldWithFarmAndCustomerDTO>> UpdateFieldSyncedWithHttpInfoAsync(long teamId, long fieldId, UpdateSyncStatusDTO updateSyncStatusDTO, CancellationToken cancellationToken = default)
            => ExecuteAsync<FieldWithFarmAndCustomerDTO>("UpdateFieldSynced", UpdateFieldSyncedRequest(teamId, fieldId, updateSyncStatusDTO), cancellationToken);
    }
}
