/*
 * Carries the fields for creating a job as a request body: two lists of NewAssociationDTO, several
 * text fields, a job type, a file count, a start time, a status and a nested NewSummaryDTO. Each
 * property is written under its DataMember name. Every member sets EmitDefaultValue to false, so
 * null references, null nullables and a NumFiles of 0 are left out of the output. The two nested
 * enums give one job type or status several member names for the same number. Only the first name
 * in each group carries an EnumMember wire string, and the other names compare equal to it.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewJobDTO
    /// </summary>
    [DataContract(Name = "NewJobDTO")]
    public partial class NewJobDTO
    {
        /// <summary>
        /// Defines JobType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum JobTypeEnum
        {
            /// <summary>
            /// Seven names share the value 5. C# keeps only the number, so JobTypeEnum.SAMPLING ==
            /// JobTypeEnum.SOIL_SAMPLES is true, and ToString on that value may return any of the
            /// seven names.
            /// </summary>
            [EnumMember(Value = "SOIL_SAMPLES")]
            SOIL_SAMPLES = 5,

            SAMPLE = 5,

            SAMPLEPLAN = 5,

            SOILSAMPLESAMPLEPLAN = 5,

            SAMPLING = 5,

            Soil_Sampling_Plan = 5,

            SOILZONECOLLECTION = 5,

            /// <summary>
            /// VRT_PLAN heads a group of eight names down to _2, all holding the value 2, and only
            /// VRT_PLAN has a wire string.
            /// </summary>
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

            /// <summary>
            /// PointJob is set to 5, not 1, so it equals SOIL_SAMPLES rather than POINT_VALUE_MAP,
            /// which shares the value 1 only with MAP.
            /// </summary>
            PointJob = 5,

            MAP = 1,

            _5 = 5,

            /// <summary>
            /// From ImportedPrescription on, each name has its own number (4, then 7 to 19), so
            /// there are no aliases here. SOIL_SAMPLING (19) is a different value from SOIL_SAMPLES
            /// (5).
            /// </summary>
            [EnumMember(Value = "IMPORTED_PRESCRIPTION")]
            ImportedPrescription = 4,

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
            /// <summary>
            /// SCHEDULED, PLANNED and _1 all hold 1, and COMPLETED and Complete both hold 4, so a
            /// status set as PLANNED is stored and compared as SCHEDULED.
            /// </summary>
            [EnumMember(Value = "SCHEDULED")]
            SCHEDULED = 1,

            PLANNED = 1,

            _1 = 1,

            [EnumMember(Value = "ALLOCATED")]
            Allocated = 2,

            /// <summary>
            /// The member INPROGRESS maps to the wire string IN_PROGRESS, which has an underscore
            /// that the C# name lacks.
            /// </summary>
            [EnumMember(Value = "IN_PROGRESS")]
            INPROGRESS = 3,

            [EnumMember(Value = "COMPLETED")]
            COMPLETED = 4,

            Complete = 4
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewJobDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewJobDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewJobDTO" /> class.
        /// </summary>
        public NewJobDTO(List<NewAssociationDTO> associatedJobs = default(List<NewAssociationDTO>), List<NewAssociationDTO> associatedMaps = default(List<NewAssociationDTO>), string createdBy = default(string), string description = default(string), JobTypeEnum? jobType = default(JobTypeEnum?), string name = default(string), int numFiles = default(int), DateTime? startedOn = default(DateTime?), StatusEnum? status = default(StatusEnum?), NewSummaryDTO summary = default(NewSummaryDTO))
        {
            // Arguments are stored without any checks. The two lists are kept by reference, so
            // later changes to the caller's list show up in this object.
            this.AssociatedJobs = associatedJobs;
            this.AssociatedMaps = associatedMaps;
            this.CreatedBy = createdBy;
            this.Description = description;
            this.JobType = jobType;
            this.Name = name;
            // NumFiles is a plain int that defaults to 0. With EmitDefaultValue false, a count of
            // 0 is omitted, so 0 and never set look the same in the output.
            this.NumFiles = numFiles;
            this.StartedOn = startedOn;
            // JobType and Status are nullable, so passing null leaves each field out entirely
            // instead of sending a number.
            this.Status = status;
            this.Summary = summary;
        }

        /// <summary>
        /// Gets or Sets AssociatedJobs
        /// </summary>
        [DataMember(Name = "associatedJobs", EmitDefaultValue = false)]
        public List<NewAssociationDTO> AssociatedJobs { get; set; }

        /// <summary>
        /// Gets or Sets AssociatedMaps
        /// </summary>
        [DataMember(Name = "associatedMaps", EmitDefaultValue = false)]
        public List<NewAssociationDTO> AssociatedMaps { get; set; }

        /// <summary>
        /// Gets or Sets CreatedBy
        /// </summary>
        [DataMember(Name = "createdBy", EmitDefaultValue = false)]
        public string CreatedBy { get; set; }

        /// <summary>
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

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
        /// Gets or Sets NumFiles
        /// </summary>
        [DataMember(Name = "numFiles", EmitDefaultValue = false)]
        public int NumFiles { get; set; }

        /// <summary>
        /// Gets or Sets StartedOn
        /// </summary>
        [DataMember(Name = "startedOn", EmitDefaultValue = false)]
        public DateTime? StartedOn { get; set; }

        /// <summary>
        /// Gets or Sets Status
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public StatusEnum? Status { get; set; }

        /// <summary>
        /// Gets or Sets Summary
        /// </summary>
        [DataMember(Name = "summary", EmitDefaultValue = false)]
        public NewSummaryDTO Summary { get; set; }
    }
}
