using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// CustomerDTO
    /// </summary>
    [DataContract(Name = "CustomerDTO")]
    public partial class CustomerDTO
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
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets Team
        /// </summary>
        [DataMember(Name = "team", EmitDefaultValue = false)]
        public TeamDTO Team { get; set; }

        /// <summary>
        /// Gets or Sets FromShare
        /// </summary>
        [DataMember(Name = "fromShare", EmitDefaultValue = false)]
        public bool FromShare { get; set; }

        /// <summary>
        /// Gets or Sets HasFarms
        /// </summary>
        [DataMember(Name = "hasFarms", EmitDefaultValue = false)]
        public bool HasFarms { get; set; }

        /// <summary>
        /// Gets or Sets Contact
        /// </summary>
        [DataMember(Name = "contact", EmitDefaultValue = false)]
        public ContactDTO Contact { get; set; }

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
