using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// ExternalLinkDTO
    /// </summary>
    [DataContract(Name = "ExternalLinkDTO")]
    public partial class ExternalLinkDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ExternalLinkDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected ExternalLinkDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="ExternalLinkDTO" /> class.
        /// </summary>
        public ExternalLinkDTO(string objectType = default(string), string referenceId = default(string), string source = default(string))
        {
            this.ObjectType = objectType;
            this.ReferenceId = referenceId;
            this.Source = source;
        }

        /// <summary>
        /// Gets or Sets ObjectType
        /// </summary>
        [DataMember(Name = "objectType", EmitDefaultValue = false)]
        public string ObjectType { get; set; }

        /// <summary>
        /// Gets or Sets ReferenceId
        /// </summary>
        [DataMember(Name = "referenceId", EmitDefaultValue = false)]
        public string ReferenceId { get; set; }

        /// <summary>
        /// Gets or Sets Source
        /// </summary>
        [DataMember(Name = "source", EmitDefaultValue = false)]
        public string Source { get; set; }
    }
}
