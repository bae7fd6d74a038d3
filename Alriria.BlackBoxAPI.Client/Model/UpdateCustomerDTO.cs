using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateCustomerDTO
    /// </summary>
    [DataContract(Name = "UpdateCustomerDTO")]
    public partial class UpdateCustomerDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateCustomerDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateCustomerDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateCustomerDTO" /> class.
        /// </summary>
        public UpdateCustomerDTO(NewContactDTO contact = default(NewContactDTO), NewExternalLinkDTO externalLink = default(NewExternalLinkDTO), long id = default(long), string name = default(string), string notes = default(string), long _version = default(long))
        {
            this.Contact = contact;
            this.ExternalLink = externalLink;
            this.Id = id;
            this.Name = name;
            this.Notes = notes;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets Contact
        /// </summary>
        [DataMember(Name = "contact", EmitDefaultValue = false)]
        public NewContactDTO Contact { get; set; }

        /// <summary>
        /// Gets or Sets ExternalLink
        /// </summary>
        [DataMember(Name = "externalLink", EmitDefaultValue = false)]
        public NewExternalLinkDTO ExternalLink { get; set; }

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
