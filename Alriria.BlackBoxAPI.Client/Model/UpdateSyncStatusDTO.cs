using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateSyncStatusDTO
    /// </summary>
    [DataContract(Name = "UpdateSyncStatusDTO")]
    public partial class UpdateSyncStatusDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateSyncStatusDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateSyncStatusDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateSyncStatusDTO" /> class.
        /// </summary>
        public UpdateSyncStatusDTO(long id = default(long), string reference = default(string), bool synced = default(bool), long _version = default(long))
        {
            this.Id = id;
            this.Reference = reference;
            this.Synced = synced;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets Reference
        /// </summary>
        [DataMember(Name = "reference", EmitDefaultValue = false)]
        public string Reference { get; set; }

        /// <summary>
        /// Gets or Sets Synced
        /// </summary>
        [DataMember(Name = "synced", EmitDefaultValue = false)]
        public bool Synced { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
