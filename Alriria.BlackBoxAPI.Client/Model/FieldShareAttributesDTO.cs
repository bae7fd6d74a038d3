using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FieldShareAttributesDTO
    /// </summary>
    [DataContract(Name = "FieldShareAttributesDTO")]
    public partial class FieldShareAttributesDTO
    {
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
        /// Gets or Sets FieldId
        /// </summary>
        [DataMember(Name = "fieldId", EmitDefaultValue = false)]
        public long FieldId { get; set; }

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
