/*
 * Carries a farm job type and its description as a serialisable data contract, with value equality
 * over both fields. The nested enum gives several names to the same number, so members such as
 * SAMPLE and SOIL_SAMPLES are one value at runtime, and only the first name in each group has an
 * EnumMember string. Equals and GetHashCode both read Type and Description, so equal instances
 * hash alike.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FarmJobTypeDTO
    /// </summary>
    [DataContract(Name = "FarmJobTypeDTO")]
    public partial class FarmJobTypeDTO : IEquatable<FarmJobTypeDTO>
    {
        /// <summary>
        /// Defines Type
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum TypeEnum
        {
            /// <summary>
            /// Values 1 to 5 each have a group of names, and every later name in a group is the
            /// same value as this first one; a switch over this enum can use only one name per
            /// value as a case label, or it will not compile.
            /// </summary>
            [EnumMember(Value = "SOIL_SAMPLES")]
            SOIL_SAMPLES = 1,

            SAMPLE = 1,

            SAMPLEPLAN = 1,

            SOILSAMPLESAMPLEPLAN = 1,

            SAMPLING = 1,

            Soil_Sampling_Plan = 1,

            SOILZONECOLLECTION = 1,

            /// <summary>
            /// VRT through _2 all equal 2; a new alias for this group has to reuse 2, or it becomes
            /// a separate job type.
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
            SCAN = 4,

            ScannedJob = 4,

            Scan_Job = 4,

            SOILECDATA = 4,

            /// <summary>
            /// The POINT_VALUE_MAP group ends at _5; from ImportedPrescription on, each value from
            /// 6 to 19 has a single name.
            /// </summary>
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
            NONE = 18,

            [EnumMember(Value = "SOIL_SAMPLING")]
            SOIL_SAMPLING = 19
        }

        /// <summary>
        /// Gets or Sets Type
        /// </summary>
        [DataMember(Name = "type", EmitDefaultValue = false)]
        public TypeEnum? Type { get; set; }

        /// <summary>
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Returns true if objects are equal
        /// </summary>
        public override bool Equals(object input)
        {
            // A null input, or one of another type, becomes null through the cast, and the typed
            // overload returns false for it.
            return this.Equals(input as FarmJobTypeDTO);
        }

        /// <summary>
        /// Returns true if FarmJobTypeDTO instances are equal
        /// </summary>
        public bool Equals(FarmJobTypeDTO other)
        {
            if (other == null) return false;
            // Static object.Equals treats two null Types or two null Descriptions as equal;
            // because aliases share numbers, Type = SAMPLE and Type = SOIL_SAMPLES with the same
            // Description compare equal.
            return Equals(this.Type, other.Type) &&
                Equals(this.Description, other.Description);
        }

        /// <summary>
        /// Gets the hash code
        /// </summary>
        public override int GetHashCode()
        {
            unchecked
            {
                // Worked example: Type = VRT_PLAN (value 2) with a null Description gives 41 × 59
                // + 2 = 2421, then 2421 × 59 + 0 = 142839; unchecked lets larger products wrap
                // rather than throw.
                int hash = 41;
                hash = hash * 59 + (this.Type == null ? 0 : this.Type.GetHashCode());
                hash = hash * 59 + (this.Description == null ? 0 : this.Description.GetHashCode());
                return hash;
            }
        }
    }
}
