using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// JobDTO
    /// </summary>
    [DataContract(Name = "JobDTO")]
    public partial class JobDTO
    {
        /// <summary>
        /// Defines DeviceTypeEnumValue
        /// </summary>
        public enum DeviceTypeEnumValue
        {
            VRT = 7
        }

        /// <summary>
        /// Defines JobType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum JobTypeEnum
        {
            [EnumMember(Value = "SOIL_SAMPLES")]
            SOIL_SAMPLES = 5,

            SAMPLE = 5,

            SAMPLEPLAN = 5,

            SOILSAMPLESAMPLEPLAN = 5,

            SAMPLING = 5,

            Soil_Sampling_Plan = 5,

            SOILZONECOLLECTION = 5,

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
            SCAN = 6,

            ScannedJob = 6,

            Scan_Job = 6,

            SOILECDATA = 6,

            [EnumMember(Value = "POINT_VALUE_MAP")]
            POINT_VALUE_MAP = 1,

            PointJob = 5,

            MAP = 1,

            _5 = 5,

            ImportedPrescription = 5,

            Quote = 2,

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

            SEEDING = 2,

            [EnumMember(Value = "SPRAYING")]
            SPRAYING = 17,

            [EnumMember(Value = "NONE")]
            NONE = 18,

            [EnumMember(Value = "SOIL_SAMPLING")]
            SOIL_SAMPLING = 19
        }

        /// <summary>
        /// Defines Status
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum StatusEnum
        {
            [EnumMember(Value = "SCHEDULED")]
            SCHEDULED = 1,

            PLANNED = 1,

            _1 = 1,

            [EnumMember(Value = "ALLOCATED")]
            Allocated = 2,

            [EnumMember(Value = "IN_PROGRESS")]
            INPROGRESS = 3,

            [EnumMember(Value = "COMPLETED")]
            COMPLETED = 4,

            Complete = 4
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
        /// Gets or Sets FieldId
        /// </summary>
        [DataMember(Name = "fieldId", EmitDefaultValue = false)]
        public long? FieldId { get; set; }

        /// <summary>
        /// Gets or Sets JobType
        /// </summary>
        [DataMember(Name = "jobType", EmitDefaultValue = false)]
        public JobTypeEnum? JobType { get; set; }

        /// <summary>
        /// Gets or Sets Status
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public StatusEnum? Status { get; set; }

        /// <summary>
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Gets or Sets StartDate
        /// </summary>
        [DataMember(Name = "startDate", EmitDefaultValue = false)]
        public DateTime? StartDate { get; set; }

        /// <summary>
        /// Gets or Sets EndDate
        /// </summary>
        [DataMember(Name = "endDate", EmitDefaultValue = false)]
        public DateTime? EndDate { get; set; }

        /// <summary>
        /// Gets or Sets DocumentDate
        /// </summary>
        [DataMember(Name = "documentDate", EmitDefaultValue = false)]
        public DateTime? DocumentDate { get; set; }

        /// <summary>
        /// Gets or Sets CreatedBy
        /// </summary>
        [DataMember(Name = "createdBy", EmitDefaultValue = false)]
        public string CreatedBy { get; set; }

        /// <summary>
        /// Gets or Sets AwaitingSampleResults
        /// </summary>
        [DataMember(Name = "awaitingSampleResults", EmitDefaultValue = false)]
        public bool AwaitingSampleResults { get; set; }

        /// <summary>
        /// Gets or Sets UploadCompleted
        /// </summary>
        [DataMember(Name = "uploadCompleted", EmitDefaultValue = false)]
        public bool UploadCompleted { get; set; }

        /// <summary>
        /// Gets or Sets AssociatedMaps
        /// </summary>
        [DataMember(Name = "associatedMaps", EmitDefaultValue = false)]
        public List<MapAssociationDTO> AssociatedMaps { get; set; }

        /// <summary>
        /// Gets or Sets AllocatedUsers
        /// </summary>
        [DataMember(Name = "allocatedUsers", EmitDefaultValue = false)]
        public List<AppUserDTO> AllocatedUsers { get; set; }

        /// <summary>
        /// Gets or Sets JobFiles
        /// </summary>
        [DataMember(Name = "jobFiles", EmitDefaultValue = false)]
        public List<JobFileDTO> JobFiles { get; set; }

        /// <summary>
        /// Gets or Sets Summary
        /// </summary>
        [DataMember(Name = "summary", EmitDefaultValue = false)]
        public SummaryDTO Summary { get; set; }

        /// <summary>
        /// Gets or Sets ObjectType
        /// </summary>
        [DataMember(Name = "objectType", EmitDefaultValue = false)]
        public string ObjectType { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
