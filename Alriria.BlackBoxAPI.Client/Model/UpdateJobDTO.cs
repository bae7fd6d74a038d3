using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateJobDTO
    /// </summary>
    [DataContract(Name = "UpdateJobDTO")]
    public partial class UpdateJobDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateJobDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateJobDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateJobDTO" /> class.
        /// </summary>
        public UpdateJobDTO(List<NewAssociationDTO> associatedJobs = default(List<NewAssociationDTO>), List<NewAssociationDTO> associatedMaps = default(List<NewAssociationDTO>), string description = default(string), DateTime? documentDate = default(DateTime?), int filesToUpload = default(int), long id = default(long), string name = default(string), string status = default(string), DateTime? updatedOn = default(DateTime?), long _version = default(long))
        {
            this.AssociatedJobs = associatedJobs;
            this.AssociatedMaps = associatedMaps;
            this.Description = description;
            this.DocumentDate = documentDate;
            this.FilesToUpload = filesToUpload;
            this.Id = id;
            this.Name = name;
            this.Status = status;
            this.UpdatedOn = updatedOn;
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
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Gets or Sets DocumentDate
        /// </summary>
        [DataMember(Name = "documentDate", EmitDefaultValue = false)]
        public DateTime? DocumentDate { get; set; }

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
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets Status
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public string Status { get; set; }

        /// <summary>
        /// Gets or Sets UpdatedOn
        /// </summary>
        [DataMember(Name = "updatedOn", EmitDefaultValue = false)]
        public DateTime? UpdatedOn { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
