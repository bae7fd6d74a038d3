using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateFieldDTO
    /// </summary>
    [DataContract(Name = "UpdateFieldDTO")]
    public partial class UpdateFieldDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateFieldDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateFieldDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateFieldDTO" /> class.
        /// </summary>
        public UpdateFieldDTO(NewExternalLinkDTO externalLink = default(NewExternalLinkDTO), double? fieldArea = default(double?), double? fieldWorkArea = default(double?), long id = default(long), bool isUnlicensed = default(bool), string mapReference = default(string), string name = default(string), string notes = default(string), long? soilTextureId = default(long?), long? soilTypeId = default(long?), long _version = default(long))
        {
            this.ExternalLink = externalLink;
            this.FieldArea = fieldArea;
            this.FieldWorkArea = fieldWorkArea;
            this.Id = id;
            this.IsUnlicensed = isUnlicensed;
            this.MapReference = mapReference;
            this.Name = name;
            this.Notes = notes;
            this.SoilTextureId = soilTextureId;
            this.SoilTypeId = soilTypeId;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets ExternalLink
        /// </summary>
        [DataMember(Name = "externalLink", EmitDefaultValue = false)]
        public NewExternalLinkDTO ExternalLink { get; set; }

        /// <summary>
        /// Gets or Sets FieldArea
        /// </summary>
        [DataMember(Name = "fieldArea", EmitDefaultValue = false)]
        public double? FieldArea { get; set; }

        /// <summary>
        /// Gets or Sets FieldWorkArea
        /// </summary>
        [DataMember(Name = "fieldWorkArea", EmitDefaultValue = false)]
        public double? FieldWorkArea { get; set; }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets IsUnlicensed
        /// </summary>
        [DataMember(Name = "isUnlicensed", EmitDefaultValue = false)]
        public bool IsUnlicensed { get; set; }

        /// <summary>
        /// Gets or Sets MapReference
        /// </summary>
        [DataMember(Name = "mapReference", EmitDefaultValue = false)]
        public string MapReference { get; set; }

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
        /// Gets or Sets SoilTextureId
        /// </summary>
        [DataMember(Name = "soilTextureId", EmitDefaultValue = false)]
        public long? SoilTextureId { get; set; }

        /// <summary>
        /// Gets or Sets SoilTypeId
        /// </summary>
        [DataMember(Name = "soilTypeId", EmitDefaultValue = false)]
        public long? SoilTypeId { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
