using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FieldDTO
    /// </summary>
    [DataContract(Name = "FieldDTO")]
    public partial class FieldDTO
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
        /// Gets or Sets FarmId
        /// </summary>
        [DataMember(Name = "farmId", EmitDefaultValue = false)]
        public long FarmId { get; set; }

        /// <summary>
        /// Gets or Sets FieldSizes
        /// </summary>
        [DataMember(Name = "fieldSizes", EmitDefaultValue = false)]
        public List<FieldSizeDTO> FieldSizes { get; set; }

        /// <summary>
        /// Gets or Sets MapReference
        /// </summary>
        [DataMember(Name = "mapReference", EmitDefaultValue = false)]
        public string MapReference { get; set; }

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
        /// Gets or Sets SoilType
        /// </summary>
        [DataMember(Name = "soilType", EmitDefaultValue = false)]
        public SoilTypeDTO SoilType { get; set; }

        /// <summary>
        /// Gets or Sets SoilTexture
        /// </summary>
        [DataMember(Name = "soilTexture", EmitDefaultValue = false)]
        public SoilTextureDTO SoilTexture { get; set; }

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
