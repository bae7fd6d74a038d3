using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FarmDTO
    /// </summary>
    [DataContract(Name = "FarmDTO")]
    public partial class FarmDTO
    {
        /// <summary>
        /// Defines DefaultAreaUnit
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum DefaultAreaUnitEnum
        {
            [EnumMember(Value = "HECTARES")]
            HECTARES = 1,

            HA = 1,

            [EnumMember(Value = "ACRES")]
            ACRES = 2
        }

        /// <summary>
        /// Defines SyncStatus
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum SyncStatusEnum
        {
            [EnumMember(Value = "NOT_SYNCED")]
            NOT_SYNCED = 1,

            [EnumMember(Value = "SYNC_TO_OPERATOR")]
            SYNC_TO_OPERATOR = 2,

            [EnumMember(Value = "DATA_SHARE_SYNC_TO_OPERATOR")]
            DATA_SHARE_SYNC_TO_OPERATOR = 3,

            [EnumMember(Value = "DATA_SHARE_PENDING_UNSYNC_FROM_OPERATOR")]
            DATA_SHARE_PENDING_UNSYNC_FROM_OPERATOR = 4
        }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public AddressDTO Address { get; set; }

        /// <summary>
        /// Gets or Sets Contact
        /// </summary>
        [DataMember(Name = "contact", EmitDefaultValue = false)]
        public ContactDTO Contact { get; set; }

        /// <summary>
        /// Gets or Sets Country
        /// </summary>
        [DataMember(Name = "country", EmitDefaultValue = false)]
        public string Country { get; set; }

        /// <summary>
        /// Gets or Sets DefaultAreaUnit
        /// </summary>
        [DataMember(Name = "defaultAreaUnit", EmitDefaultValue = false)]
        public DefaultAreaUnitEnum? DefaultAreaUnit { get; set; }

        /// <summary>
        /// Gets or Sets Fields
        /// </summary>
        [DataMember(Name = "fields", EmitDefaultValue = false)]
        public List<FieldDTO> Fields { get; set; }

        /// <summary>
        /// Gets or Sets IsUnlicensed
        /// </summary>
        [DataMember(Name = "isUnlicensed", EmitDefaultValue = false)]
        public bool? IsUnlicensed { get; set; }

        /// <summary>
        /// Gets or Sets BoundaryCount
        /// </summary>
        [DataMember(Name = "boundaryCount", EmitDefaultValue = false)]
        public int BoundaryCount { get; set; }

        /// <summary>
        /// Gets or Sets ExternalLink
        /// </summary>
        [DataMember(Name = "externalLink", EmitDefaultValue = false)]
        public ExternalLinkDTO ExternalLink { get; set; }

        /// <summary>
        /// Gets or Sets SyncStatus
        /// </summary>
        [DataMember(Name = "syncStatus", EmitDefaultValue = false)]
        public SyncStatusEnum? SyncStatus { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
