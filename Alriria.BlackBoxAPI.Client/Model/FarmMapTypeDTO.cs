/*
 * Carries a farm map type and its description as a serialisable data contract, with value equality
 * over both fields. Its enum folds many names into the values 1, 2, 3, 4 and 7, and only the first
 * name of each group carries an EnumMember string; values 5, 6 and 8 to 18 each have one name.
 * Equals and GetHashCode read the same two fields, so equal instances hash alike.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FarmMapTypeDTO
    /// </summary>
    [DataContract(Name = "FarmMapTypeDTO")]
    public partial class FarmMapTypeDTO : IEquatable<FarmMapTypeDTO>
    {
        /// <summary>
        /// Defines Type
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum TypeEnum
        {
            /// <summary>
            /// Every name down to _1 is the value 1; a switch over this enum can use only one of
            /// them as a case label.
            /// </summary>
            [EnumMember(Value = "FIELD_BOUNDARY")]
            FIELD_BOUNDARY = 1,

            FieldBoundary = 1,

            BOUNDARY = 1,

            FieldMarker = 1,

            _1 = 1,

            [EnumMember(Value = "OTHER_BOUNDARY")]
            OTHER_BOUNDARY = 2,

            OtherBoundary = 2,

            OTHER = 2,

            _2 = 2,

            /// <summary>
            /// WORKING_BOUNDARY, Headland, IMPORT and the other names in this group are all 3, so
            /// setting Type to Headland cannot be told apart from setting WORKING_BOUNDARY.
            /// </summary>
            [EnumMember(Value = "WORKING_BOUNDARY")]
            WORKING_BOUNDARY = 3,

            WorkingBoundary = 3,

            WORKING = 3,

            WorkingArea = 3,

            OriginalField = 3,

            Headland = 3,

            IMPORT = 3,

            [EnumMember(Value = "CONTOUR_MAP")]
            CONTOUR_MAP = 4,

            CONTOUR = 4,

            ContourMap = 4,

            _4 = 4,

            [EnumMember(Value = "EXCLUSION_ZONE_MAP")]
            ExclusionZoneMap = 5,

            [EnumMember(Value = "VECTOR_LAYER_MAP")]
            VectorLayerMap = 6,

            /// <summary>
            /// ZONE_MAP through _7 all equal 7, so ZONE, ZONES and ZONE_BOUNDARY are the same value
            /// as this member.
            /// </summary>
            [EnumMember(Value = "ZONE_MAP")]
            ZONE_MAP = 7,

            ZoneMap = 7,

            ZONE = 7,

            ZONES = 7,

            ZONE_BOUNDARY = 7,

            _7 = 7,

            [EnumMember(Value = "POINT_FILE")]
            PointFile = 8,

            /// <summary>
            /// The member name and its EnumMember string differ in case and underscores, so a
            /// search for one will not find the other.
            /// </summary>
            [EnumMember(Value = "COMBINE_ZONE_GRID")]
            combinezonegrid = 9,

            [EnumMember(Value = "APPLIED")]
            APPLIED = 10,

            [EnumMember(Value = "DRAFTS")]
            Drafts = 11,

            [EnumMember(Value = "EXPORT")]
            Export = 12,

            [EnumMember(Value = "NUTRIENT")]
            Nutrient = 13,

            [EnumMember(Value = "FIELD_EVALUATION")]
            FieldEvaluation = 14,

            [EnumMember(Value = "FARM_BOUNDARY")]
            FarmBoundary = 15,

            [EnumMember(Value = "PLANNED_PATH")]
            PlannedPath = 16,

            [EnumMember(Value = "SATELLITE")]
            Satellite = 17,

            [EnumMember(Value = "SOIL_PH_MOVED")]
            SoilpHMoved = 18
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
            return this.Equals(input as FarmMapTypeDTO);
        }

        /// <summary>
        /// Returns true if FarmMapTypeDTO instances are equal
        /// </summary>
        public bool Equals(FarmMapTypeDTO other)
        {
            if (other == null) return false;
            // Two null Types, or two null Descriptions, count as equal through static
            // object.Equals; Description compares by string content.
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
                // Worked example: Type = ZONE_MAP (value 7) with a null Description gives 41 × 59
                // + 7 = 2426, then 2426 × 59 + 0 = 143134; unchecked lets overflow wrap.
                int hash = 41;
                hash = hash * 59 + (this.Type == null ? 0 : this.Type.GetHashCode());
                hash = hash * 59 + (this.Description == null ? 0 : this.Description.GetHashCode());
                return hash;
            }
        }
    }
}
