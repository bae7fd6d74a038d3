using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// MoveFieldDTO
    /// </summary>
    [DataContract(Name = "MoveFieldDTO")]
    public partial class MoveFieldDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="MoveFieldDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected MoveFieldDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="MoveFieldDTO" /> class.
        /// </summary>
        public MoveFieldDTO(long farmId = default(long), long fieldId = default(long), string reason = default(string), long _version = default(long))
        {
            this.FarmId = farmId;
            this.FieldId = fieldId;
            this.Reason = reason;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets FarmId
        /// </summary>
        [DataMember(Name = "farmId", EmitDefaultValue = false)]
        public long FarmId { get; set; }

        /// <summary>
        /// Gets or Sets FieldId
        /// </summary>
        [DataMember(Name = "fieldId", EmitDefaultValue = false)]
        public long FieldId { get; set; }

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
