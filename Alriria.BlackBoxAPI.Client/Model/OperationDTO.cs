/*
 * Models one operation for the client: an id, a name, an optional job type and a version number,
 * mapped to camel-case JSON names through the data-contract attributes. Members left at their
 * default, such as an Id of 0 or a null JobType, are dropped from serialized JSON because
 * EmitDefaultValue is false.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// OperationDTO
    /// </summary>
    [DataContract(Name = "OperationDTO")]
    public partial class OperationDTO
    {
        /// <summary>
        /// Defines JobType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum JobTypeEnum
        {
            /// <summary>
            /// StringEnumConverter writes and reads the EnumMember text, so these strings, not the
            /// numbers, set the JSON form.
            /// </summary>
            [EnumMember(Value = "FERTILISING")]
            FERTILISING = 12,

            [EnumMember(Value = "HARVEST")]
            HARVEST = 13,

            [EnumMember(Value = "OTHER")]
            OTHER = 14,

            [EnumMember(Value = "PLANTING")]
            PLANTING = 15,

            /// <summary>
            /// The numbers skip 16, going from PLANTING at 15 to SPRAYING at 17.
            /// </summary>
            [EnumMember(Value = "SPRAYING")]
            SPRAYING = 17,

            [EnumMember(Value = "NONE")]
            NONE = 18,

            /// <summary>
            /// The JSON text keeps the underscore, as in SOIL_SAMPLING.
            /// </summary>
            [EnumMember(Value = "SOIL_SAMPLING")]
            SOIL_SAMPLING = 19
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
        /// Gets or Sets JobType
        /// </summary>
        [DataMember(Name = "jobType", EmitDefaultValue = false)]
        public JobTypeEnum? JobType { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
