using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewOperationDTO
    /// </summary>
    [DataContract(Name = "NewOperationDTO")]
    public partial class NewOperationDTO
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
        /// Initializes a new instance of the <see cref="NewOperationDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewOperationDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewOperationDTO" /> class.
        /// </summary>
        public NewOperationDTO(long groupId = default(long), JobTypeEnum? jobType = default(JobTypeEnum?), string name = default(string), string description = default(string), string notes = default(string))
        {
            this.GroupId = groupId;
            this.JobType = jobType;
            this.Name = name;
            this.Description = description;
            this.Notes = notes;
        }

        /// <summary>
        /// Gets or Sets GroupId
        /// </summary>
        [DataMember(Name = "groupId", EmitDefaultValue = false)]
        public long GroupId { get; set; }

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
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Gets or Sets Notes
        /// </summary>
        [DataMember(Name = "notes", EmitDefaultValue = false)]
        public string Notes { get; set; }
    }
}
