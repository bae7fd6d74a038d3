using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FarmDataShareDTO
    /// </summary>
    [DataContract(Name = "FarmDataShareDTO")]
    public partial class FarmDataShareDTO
    {
        /// <summary>
        /// Defines DataSharePermissionType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum DataSharePermissionTypeEnum
        {
            [EnumMember(Value = "READ")]
            READ = 1,

            ReadOnly = 1,

            [EnumMember(Value = "GREEN")]
            GREEN = 2,

            FIELDWRITE = 2,

            SAMPLINGWRITE = 2,

            _2 = 2,

            [EnumMember(Value = "FULL")]
            FULL = 3,

            ADMIN = 3,

            READ_WRITE = 3,

            ReadWrite = 3,

            _3 = 3
        }

        /// <summary>
        /// Defines IncludedJobTypes
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum IncludedJobTypesEnum
        {
            [EnumMember(Value = "REGULAR_LIME")]
            REGULARLIME = 1,

            [EnumMember(Value = "CULTIVATE")]
            CULTIVATE = 2,

            [EnumMember(Value = "APPLY")]
            APPLY = 3,

            [EnumMember(Value = "ANALYSE")]
            ANALYSE = 4,

            [EnumMember(Value = "PH_ANALYSIS")]
            PHANALYSIS = 5,

            [EnumMember(Value = "SOIL_ANALYSIS")]
            SOILANALYSIS = 6
        }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets TeamSharedWithId
        /// </summary>
        [DataMember(Name = "teamSharedWithId", EmitDefaultValue = false)]
        public long TeamSharedWithId { get; set; }

        /// <summary>
        /// Gets or Sets DataSharePermissionType
        /// </summary>
        [DataMember(Name = "dataSharePermissionType", EmitDefaultValue = false)]
        public DataSharePermissionTypeEnum? DataSharePermissionType { get; set; }

        /// <summary>
        /// Gets or Sets IncludedJobTypes
        /// </summary>
        [DataMember(Name = "includedJobTypes", EmitDefaultValue = false)]
        public List<IncludedJobTypesEnum> IncludedJobTypes { get; set; }

        /// <summary>
        /// Gets or Sets ShareAllJobMapTypes
        /// </summary>
        [DataMember(Name = "shareAllJobMapTypes", EmitDefaultValue = false)]
        public bool ShareAllJobMapTypes { get; set; }

        /// <summary>
        /// Gets or Sets ShareAllFields
        /// </summary>
        [DataMember(Name = "shareAllFields", EmitDefaultValue = false)]
        public bool ShareAllFields { get; set; }

        /// <summary>
        /// Gets or Sets FieldIds
        /// </summary>
        [DataMember(Name = "fieldIds", EmitDefaultValue = false)]
        public List<long> FieldIds { get; set; }

        /// <summary>
        /// Gets or Sets TotalFieldCount
        /// </summary>
        [DataMember(Name = "totalFieldCount", EmitDefaultValue = false)]
        public int TotalFieldCount { get; set; }

        /// <summary>
        /// Gets or Sets CreatedByName
        /// </summary>
        [DataMember(Name = "createdByName", EmitDefaultValue = false)]
        public string CreatedByName { get; set; }

        /// <summary>
        /// Gets or Sets InvitedUserName
        /// </summary>
        [DataMember(Name = "invitedUserName", EmitDefaultValue = false)]
        public string InvitedUserName { get; set; }
    }
}
