using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateCustomerShareAttributesDTO
    /// </summary>
    [DataContract(Name = "UpdateCustomerShareAttributesDTO")]
    public partial class UpdateCustomerShareAttributesDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateCustomerShareAttributesDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateCustomerShareAttributesDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateCustomerShareAttributesDTO" /> class.
        /// </summary>
        public UpdateCustomerShareAttributesDTO(long customerId = default(long), long id = default(long), string notes = default(string), string reference = default(string), long sharedTeamId = default(long), long _version = default(long))
        {
            this.CustomerId = customerId;
            this.Id = id;
            this.Notes = notes;
            this.Reference = reference;
            this.SharedTeamId = sharedTeamId;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets CustomerId
        /// </summary>
        [DataMember(Name = "customerId", EmitDefaultValue = false)]
        public long CustomerId { get; set; }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets Notes
        /// </summary>
        [DataMember(Name = "notes", EmitDefaultValue = false)]
        public string Notes { get; set; }

        /// <summary>
        /// Gets or Sets Reference
        /// </summary>
        [DataMember(Name = "reference", EmitDefaultValue = false)]
        public string Reference { get; set; }

        /// <summary>
        /// Gets or Sets SharedTeamId
        /// </summary>
        [DataMember(Name = "sharedTeamId", EmitDefaultValue = false)]
        public long SharedTeamId { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
