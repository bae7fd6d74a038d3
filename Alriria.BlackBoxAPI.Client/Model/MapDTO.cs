using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// MapDTO
    /// </summary>
    [DataContract(Name = "MapDTO")]
    public partial class MapDTO
    {
        /// <summary>
        /// Defines MapType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum MapTypeEnum
        {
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

            [EnumMember(Value = "WORKING_BOUNDARY")]
            WORKING_BOUNDARY = 4,

            WorkingBoundary = 4,

            WORKING = 4,

            WorkingArea = 4,

            OriginalField = 4,

            Headland = 4,

            IMPORT = 4,

            [EnumMember(Value = "CONTOUR_MAP")]
            CONTOUR_MAP = 3,

            CONTOUR = 3,

            ContourMap = 3,

            _4 = 4,

            [EnumMember(Value = "EXCLUSION_ZONE_MAP")]
            ExclusionZoneMap = 5,

            [EnumMember(Value = "VECTOR_LAYER_MAP")]
            VectorLayerMap = 6,

            [EnumMember(Value = "ZONE_MAP")]
            ZONE_MAP = 7,

            ZoneMap = 7,

            ZONE = 7,

            ZONES = 7,

            ZONE_BOUNDARY = 4,

            _7 = 7,

            [EnumMember(Value = "POINT_FILE")]
            PointFile = 8,

            combinezonegrid = 7,

            [EnumMember(Value = "APPLIED")]
            APPLIED = 10,

            [EnumMember(Value = "DRAFTS")]
            Drafts = 11,

            Export = 1,

            Nutrient = 4,

            FieldEvaluation = 7,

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
        /// Initializes a new instance of the <see cref="MapDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected MapDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="MapDTO" /> class.
        /// </summary>
        public MapDTO(double? area = default(double?), List<JobAssociationDTO> associatedJobs = default(List<JobAssociationDTO>), string createdBy = default(string), DateTime creationDate = default(DateTime), string description = default(string), DateTime? documentDate = default(DateTime?), ExternalLinkDTO externalLink = default(ExternalLinkDTO), long fieldId = default(long), string fieldName = default(string), long id = default(long), List<MapFileDTO> mapFiles = default(List<MapFileDTO>), string mapReference = default(string), MapTypeEnum? mapType = default(MapTypeEnum?), string metadata = default(string), string name = default(string), string notes = default(string), string objectType = default(string), string sourceForField = default(string), bool uploadCompleted = default(bool), long _version = default(long))
        {
            this.Area = area;
            this.AssociatedJobs = associatedJobs;
            this.CreatedBy = createdBy;
            this.CreationDate = creationDate;
            this.Description = description;
            this.DocumentDate = documentDate;
            this.ExternalLink = externalLink;
            this.FieldId = fieldId;
            this.FieldName = fieldName;
            this.Id = id;
            this.MapFiles = mapFiles;
            this.MapReference = mapReference;
            this.MapType = mapType;
            this.Metadata = metadata;
            this.Name = name;
            this.Notes = notes;
            this.ObjectType = objectType;
            this.SourceForField = sourceForField;
            this.UploadCompleted = uploadCompleted;
            this._Version = _version;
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
        public long FieldId { get; set; }

        /// <summary>
        /// Gets or Sets MapType
        /// </summary>
        [DataMember(Name = "mapType", EmitDefaultValue = false)]
        public MapTypeEnum? MapType { get; set; }

        /// <summary>
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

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
        /// Gets or Sets CreationDate
        /// </summary>
        [DataMember(Name = "creationDate", EmitDefaultValue = false)]
        public DateTime CreationDate { get; set; }

        /// <summary>
        /// Gets or Sets DocumentDate
        /// </summary>
        [DataMember(Name = "documentDate", EmitDefaultValue = false)]
        public DateTime? DocumentDate { get; set; }

        /// <summary>
        /// Gets or Sets MapReference
        /// </summary>
        [DataMember(Name = "mapReference", EmitDefaultValue = false)]
        public string MapReference { get; set; }

        /// <summary>
        /// Gets or Sets MapFiles
        /// </summary>
        [DataMember(Name = "mapFiles", EmitDefaultValue = false)]
        public List<MapFileDTO> MapFiles { get; set; }

        /// <summary>
        /// Gets or Sets AssociatedJobs
        /// </summary>
        [DataMember(Name = "associatedJobs", EmitDefaultValue = false)]
        public List<JobAssociationDTO> AssociatedJobs { get; set; }

        /// <summary>
        /// Gets or Sets UploadCompleted
        /// </summary>
        [DataMember(Name = "uploadCompleted", EmitDefaultValue = false)]
        public bool UploadCompleted { get; set; }

        /// <summary>
        /// Gets or Sets ExternalLink
        /// </summary>
        [DataMember(Name = "externalLink", EmitDefaultValue = false)]
        public ExternalLinkDTO ExternalLink { get; set; }

        /// <summary>
        /// Gets or Sets FieldName
        /// </summary>
        [DataMember(Name = "fieldName", EmitDefaultValue = false)]
        public string FieldName { get; set; }

        /// <summary>
        /// Gets or Sets Metadata
        /// </summary>
        [DataMember(Name = "metadata", EmitDefaultValue = false)]
        public string Metadata { get; set; }

        /// <summary>
        /// Gets or Sets Notes
        /// </summary>
        [DataMember(Name = "notes", EmitDefaultValue = false)]
        public string Notes { get; set; }

        /// <summary>
        /// Gets or Sets SourceForField
        /// </summary>
        [DataMember(Name = "sourceForField", EmitDefaultValue = false)]
        public string SourceForField { get; set; }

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
