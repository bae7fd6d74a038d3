using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewExternalLinkDTO
    /// </summary>
    [DataContract(Name = "NewExternalLinkDTO")]
    public partial class NewExternalLinkDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewExternalLinkDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewExternalLinkDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewExternalLinkDTO" /> class.
        /// </summary>
        public NewExternalLinkDTO(string objectType = default(string), string referenceId = default(string), string source = default(string))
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
