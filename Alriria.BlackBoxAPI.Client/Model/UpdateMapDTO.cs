/*
 * Carries the fields of a map update to and from JSON as a data contract. The public constructor
 * copies each optional argument into the matching property. Json.NET then reads the DataMember
 * names and EmitDefaultValue flags when it serializes or deserializes the object. MapTypeEnum
 * gives several names to most numeric values, so aliases compare equal and carry the same number.
 * Every property sets EmitDefaultValue to false, so members left at null or zero are dropped from
 * the output.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateMapDTO
    /// </summary>
    [DataContract(Name = "UpdateMapDTO")]
    public partial class UpdateMapDTO
    {
        /// <summary>
        /// Defines MapType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum MapTypeEnum
        {
            /// <summary>
            /// Value 1 has five names, and only this one has an EnumMember string. FieldBoundary,
            /// BOUNDARY and FieldMarker all hold 1 and test equal to FIELD_BOUNDARY.
            /// </summary>
            [EnumMember(Value = "FIELD_BOUNDARY")]
            FIELD_BOUNDARY = 1,

            FieldBoundary = 1,

            BOUNDARY = 1,

            FieldMarker = 1,

            /// <summary>
            /// _1 only names the bare number; it is one more alias of 1.
            /// </summary>
            _1 = 1,

            /// <summary>
            /// Value 2 has four names, and only OTHER_BOUNDARY carries an EnumMember string.
            /// </summary>
            [EnumMember(Value = "OTHER_BOUNDARY")]
            OTHER_BOUNDARY = 2,

            OtherBoundary = 2,

            OTHER = 2,

            _2 = 2,

            /// <summary>
            /// Value 4 has seven names in this group plus _4 further down. Any of them stored in
            /// MapType is the same value as WORKING_BOUNDARY.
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
            /// This member is declared after the value-4 group but numbered 3, so the declaration
            /// order here does not follow numeric order.
            /// </summary>
            [EnumMember(Value = "CONTOUR_MAP")]
            CONTOUR_MAP = 3,

            CONTOUR = 3,

            ContourMap = 3,

            /// <summary>
            /// _4 is another alias of 4, the same value as WORKING_BOUNDARY, although it sits among
            /// the value-3 names.
            /// </summary>
            _4 = 4,

            /// <summary>
            /// From here on each value has one name, except 7, which has six.
            /// </summary>
            [EnumMember(Value = "EXCLUSION_ZONE_MAP")]
            ExclusionZoneMap = 5,

            [EnumMember(Value = "VECTOR_LAYER_MAP")]
            VectorLayerMap = 6,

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
            /// The C# name is lowercase, while its EnumMember string is spelled COMBINE_ZONE_GRID.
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

            /// <summary>
            /// 18 is the highest value, and every number from 1 to 18 has at least one name.
            /// </summary>
            [EnumMember(Value = "SOIL_PH_MOVED")]
            SoilpHMoved = 18
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateMapDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateMapDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateMapDTO" /> class.
        /// </summary>
        public UpdateMapDTO(List<NewAssociationDTO> associatedJobs = default(List<NewAssociationDTO>), List<NewAssociationDTO> associatedMaps = default(List<NewAssociationDTO>), DateTime? creationDate = default(DateTime?), string description = default(string), int filesToUpload = default(int), long id = default(long), MapTypeEnum? mapType = default(MapTypeEnum?), string name = default(string), string notes = default(string), long _version = default(long))
        {
            // Each argument is assigned as given, with no null or range check. The list arguments
            // are stored by reference, so the caller and this object share the same List
            // instances.
            this.AssociatedJobs = associatedJobs;
            this.AssociatedMaps = associatedMaps;
            this.CreationDate = creationDate;
            this.Description = description;
            this.FilesToUpload = filesToUpload;
            // A FilesToUpload, Id or _version of 0 equals the default, so EmitDefaultValue = false
            // leaves it out of the JSON.
            this.Id = id;
            // A null mapType leaves the mapType key out of the JSON entirely.
            this.MapType = mapType;
            this.Name = name;
            this.Notes = notes;
            this._Version = _version;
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
        /// Gets or Sets CreationDate
        /// </summary>
        [DataMember(Name = "creationDate", EmitDefaultValue = false)]
        public DateTime? CreationDate { get; set; }

        /// <summary>
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Gets or Sets FilesToUpload
        /// </summary>
        [DataMember(Name = "filesToUpload", EmitDefaultValue = false)]
        public int FilesToUpload { get; set; }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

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
        /// Gets or Sets Notes
        /// </summary>
        [DataMember(Name = "notes", EmitDefaultValue = false)]
        public string Notes { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
