/*
 * Describes a new map as a serializable data contract. The public constructor copies its optional
 * arguments into the properties, and the protected parameterless constructor, marked with
 * JsonConstructor, lets the JSON reader build an empty instance and then fill properties by name.
 * Each property is written under the lowercase name in its DataMember attribute, and
 * EmitDefaultValue false leaves out values that are unset. MapTypeEnum gives several names to the
 * same number, so those names become one value once parsed.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewMapDTO
    /// </summary>
    [DataContract(Name = "NewMapDTO")]
    public partial class NewMapDTO
    {
        /// <summary>
        /// Defines MapType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum MapTypeEnum
        {
            /// <summary>
            /// FIELD_BOUNDARY, FieldBoundary, BOUNDARY, FieldMarker and _1 all hold 1, so they are
            /// one value at run time. Only the first carries an EnumMember string, and
            /// Enum.ToString on 1 may return any of these names.
            /// </summary>
            [EnumMember(Value = "FIELD_BOUNDARY")]
            FIELD_BOUNDARY = 1,

            FieldBoundary = 1,

            BOUNDARY = 1,

            FieldMarker = 1,

            _1 = 1,

            /// <summary>
            /// OTHER_BOUNDARY, OtherBoundary, OTHER and _2 all hold 2 and cannot be told apart
            /// after parsing.
            /// </summary>
            [EnumMember(Value = "OTHER_BOUNDARY")]
            OTHER_BOUNDARY = 2,

            OtherBoundary = 2,

            OTHER = 2,

            _2 = 2,

            /// <summary>
            /// WORKING_BOUNDARY, WorkingBoundary, WORKING, WorkingArea, OriginalField, Headland,
            /// IMPORT and the later _4 all hold 4.
            /// </summary>
            [EnumMember(Value = "WORKING_BOUNDARY")]
            WORKING_BOUNDARY = 4,

            WorkingBoundary = 4,

            WORKING = 4,

            WorkingArea = 4,

            OriginalField = 4,

            Headland = 4,

            IMPORT = 4,

            /// <summary>
            /// Every member has an explicit value, so CONTOUR_MAP is 3 even though it is declared
            /// after the 4 group. CONTOUR and ContourMap are its aliases.
            /// </summary>
            [EnumMember(Value = "CONTOUR_MAP")]
            CONTOUR_MAP = 3,

            CONTOUR = 3,

            ContourMap = 3,

            /// <summary>
            /// _4 equals 4, so it is another alias of WORKING_BOUNDARY, not of CONTOUR_MAP declared
            /// just above.
            /// </summary>
            _4 = 4,

            /// <summary>
            /// From 5 onward, zone maps aside, each number has one name. Its string form is the
            /// EnumMember value, not the C# name; for example, combinezonegrid pairs with
            /// COMBINE_ZONE_GRID.
            /// </summary>
            [EnumMember(Value = "EXCLUSION_ZONE_MAP")]
            ExclusionZoneMap = 5,

            [EnumMember(Value = "VECTOR_LAYER_MAP")]
            VectorLayerMap = 6,

            /// <summary>
            /// ZONE_MAP, ZoneMap, ZONE, ZONES, ZONE_BOUNDARY and _7 all hold 7.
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
        /// Defines SourceTypeForField
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum SourceTypeForFieldEnum
        {
            /// <summary>
            /// The stock StringEnumConverter writes the EnumMember string CONVERTCOORDS. Because
            /// the property is nullable, leaving it null omits the field.
            /// </summary>
            [EnumMember(Value = "CONVERTCOORDS")]
            CONVERTCOORDS = 1
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewMapDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewMapDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewMapDTO" /> class.
        /// </summary>
        public NewMapDTO(double? area = default(double?), string createdBy = default(string), DateTime? createdOn = default(DateTime?), string description = default(string), MapTypeEnum? mapType = default(MapTypeEnum?), string name = default(string), int numFiles = default(int), SourceTypeForFieldEnum? sourceForField = default(SourceTypeForFieldEnum?))
        {
            // Every argument is optional, so a call with no arguments gives null references and
            // nullables and 0 for NumFiles.
            this.Area = area;
            this.CreatedBy = createdBy;
            this.CreatedOn = createdOn;
            this.Description = description;
            this.MapType = mapType;
            this.Name = name;
            // NumFiles is a plain int, so 0 equals its default and EmitDefaultValue false drops
            // it. A map with zero files and one with no count therefore serialize the same way.
            this.NumFiles = numFiles;
            this.SourceForField = sourceForField;
        }

        /// <summary>
        /// Gets or Sets Area
        /// </summary>
        [DataMember(Name = "area", EmitDefaultValue = false)]
        public double? Area { get; set; }

        /// <summary>
        /// Gets or Sets CreatedBy
        /// </summary>
        [DataMember(Name = "createdBy", EmitDefaultValue = false)]
        public string CreatedBy { get; set; }

        /// <summary>
        /// Gets or Sets CreatedOn
        /// </summary>
        [DataMember(Name = "createdOn", EmitDefaultValue = false)]
        public DateTime? CreatedOn { get; set; }

        /// <summary>
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Gets or Sets MapType
        /// </summary>
        [DataMember(Name = "mapType", EmitDefaultValue = false)]
        public MapTypeEnum? MapType { get; set; }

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
        /// Gets or Sets SourceForField
        /// </summary>
        [DataMember(Name = "sourceForField", EmitDefaultValue = false)]
        public SourceTypeForFieldEnum? SourceForField { get; set; }
    }
}
