/*
 * Holds a map linked to another record: its id, name and map type. MapTypeEnum follows the alias
 * scheme used for job types. AliasStringEnumConverter writes each value under the EnumMember name
 * of the first member declared with it. A null MapType is left out of written JSON.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// AssociatedMapDTO
    /// </summary>
    [DataContract(Name = "AssociatedMapDTO")]
    public partial class AssociatedMapDTO
    {
        /// <summary>
        /// Defines MapType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum MapTypeEnum
        {
            [EnumMember(Value = "FIELD_BOUNDARY")]
            FIELD_BOUNDARY = 1,

            /// <summary>
            /// ZONE below shares 2, so a map set to ZONE equals ZONE_MAP and is written as
            /// ZONE_MAP.
            /// </summary>
            [EnumMember(Value = "ZONE_MAP")]
            ZONE_MAP = 2,

            ZONE = 2,

            /// <summary>
            /// This is declared before CONTOUR_MAP = 3. Declaration order matters only within one
            /// value, where it picks the written name, not across values.
            /// </summary>
            [EnumMember(Value = "WORKING_BOUNDARY")]
            WORKING_BOUNDARY = 4,

            [EnumMember(Value = "CONTOUR_MAP")]
            CONTOUR_MAP = 3,

            /// <summary>
            /// This is an alias of WORKING_BOUNDARY and is written as WORKING_BOUNDARY, since that
            /// member is declared first with value 4.
            /// </summary>
            _4 = 4,

            [EnumMember(Value = "OTHER_BOUNDARY")]
            OTHER_BOUNDARY = 5,

            [EnumMember(Value = "EXCLUSION_ZONE_MAP")]
            EXCLUSION_ZONE_MAP = 6,

            [EnumMember(Value = "VECTOR_LAYER_MAP")]
            VECTOR_LAYER_MAP = 7,

            [EnumMember(Value = "POINT_FILE")]
            POINT_FILE = 8,

            [EnumMember(Value = "COMBINE_ZONE_GRID")]
            COMBINE_ZONE_GRID = 9,

            [EnumMember(Value = "APPLIED")]
            APPLIED = 10,

            [EnumMember(Value = "DRAFTS")]
            DRAFTS = 11,

            [EnumMember(Value = "EXPORT")]
            EXPORT = 12,

            [EnumMember(Value = "NUTRIENT")]
            NUTRIENT = 13,

            [EnumMember(Value = "FIELD_EVALUATION")]
            FIELD_EVALUATION = 14,

            [EnumMember(Value = "FARM_BOUNDARY")]
            FARM_BOUNDARY = 15,

            [EnumMember(Value = "PLANNED_PATH")]
            PLANNED_PATH = 16,

            [EnumMember(Value = "SATELLITE")]
            SATELLITE = 17,

            /// <summary>
            /// Each value from 1 to 18 has exactly one member with an EnumMember name. A value
            /// whose first member lacked one would be written as that member's C# name instead.
            /// </summary>
            [EnumMember(Value = "SOIL_PH_MOVED")]
            SOIL_PH_MOVED = 18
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
        /// Gets or Sets MapType
        /// </summary>
        [DataMember(Name = "mapType", EmitDefaultValue = false)]
        public MapTypeEnum? MapType { get; set; }
    }
}
