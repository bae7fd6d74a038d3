using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// DeleteSampleResultDTO
    /// </summary>
    [DataContract(Name = "DeleteSampleResultDTO")]
    public partial class DeleteSampleResultDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DeleteSampleResultDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected DeleteSampleResultDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="DeleteSampleResultDTO" /> class.
        /// </summary>
        public DeleteSampleResultDTO(long id = default(long), string reason = default(string), long _version = default(long))
        {
            this.Id = id;
            this.Reason = reason;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets Reason
        /// </summary>
        [DataMember(Name = "reason", EmitDefaultValue = false)]
        public string Reason { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
