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
            [EnumMember(Value = "SOIL_SAMPLES")]
            SOIL_SAMPLES = 1,

            SAMPLE = 1,

            SAMPLEPLAN = 1,

            SOILSAMPLESAMPLEPLAN = 1,

            SAMPLING = 1,

            Soil_Sampling_Plan = 1,

            SOIL_SAMPLING = 1,

            SOILZONECOLLECTION = 1,

            [EnumMember(Value = "VRT_PLAN")]
            VRT_PLAN = 2,

            VRT = 2,

            VRTJob = 2,

            VRTMap = 2,

            PolyVRT = 2,

            Variable = 2,

            Variable_Rate_Application_Plan = 2,

            _2 = 2,

            [EnumMember(Value = "AS_APPLIED_MAP")]
            AS_APPLIED_MAP = 3,

            Summary_of_Actual = 3,

            [EnumMember(Value = "SCAN")]
            SCAN = 4,

            ScannedJob = 4,

            Scan_Job = 4,

            SOILECDATA = 4,

            [EnumMember(Value = "POINT_VALUE_MAP")]
            POINT_VALUE_MAP = 5,

            PointJob = 5,

            MAP = 5,

            _5 = 5,

            [EnumMember(Value = "IMPORTED_PRESCRIPTION")]
            ImportedPrescription = 6,

            [EnumMember(Value = "QUOTE")]
            Quote = 7,

            [EnumMember(Value = "TRAMLINE_FROM_VRX")]
            TramlineFromVRX = 8,

            [EnumMember(Value = "LIME")]
            LIME = 9,

            [EnumMember(Value = "CULTIVATE")]
            CULTIVATE = 10,

            [EnumMember(Value = "ANALYSE")]
            ANALYSE = 11,

            [EnumMember(Value = "FERTILISING")]
            FERTILISING = 12,

            [EnumMember(Value = "HARVEST")]
            HARVEST = 13,

            [EnumMember(Value = "OTHER")]
            OTHER = 14,

            [EnumMember(Value = "PLANTING")]
            PLANTING = 15,

            [EnumMember(Value = "SEEDING")]
            SEEDING = 16,

            [EnumMember(Value = "SPRAYING")]
            SPRAYING = 17,

            [EnumMember(Value = "NONE")]
            NONE = 18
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
