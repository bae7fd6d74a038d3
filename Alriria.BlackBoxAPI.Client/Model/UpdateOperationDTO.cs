using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateOperationDTO
    /// </summary>
    [DataContract(Name = "UpdateOperationDTO")]
    public partial class UpdateOperationDTO
    {
        /// <summary>
        /// Defines JobType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum JobTypeEnum
        {
            [EnumMember(Value = "FERTILISING")]
            FERTILISING = 12,

            [EnumMember(Value = "HARVEST")]
            HARVEST = 13,

            [EnumMember(Value = "OTHER")]
            OTHER = 14,

            [EnumMember(Value = "PLANTING")]
            PLANTING = 15,

            [EnumMember(Value = "SPRAYING")]
            SPRAYING = 17,

            [EnumMember(Value = "NONE")]
            NONE = 18,

            [EnumMember(Value = "SOIL_SAMPLING")]
            SOIL_SAMPLING = 19
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateOperationDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateOperationDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateOperationDTO" /> class.
        /// </summary>
        public UpdateOperationDTO(JobTypeEnum? jobType = default(JobTypeEnum?), string name = default(string), long _version = default(long))
        {
            this.JobType = jobType;
            this.Name = name;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets JobType
        /// </summary>
        [DataMember(Name = "jobType", EmitDefaultValue = false)]
        public JobTypeEnum? JobType { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
