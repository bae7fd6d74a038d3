using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateCustomerShareSyncedDTO
    /// </summary>
    [DataContract(Name = "UpdateCustomerShareSyncedDTO")]
    public partial class UpdateCustomerShareSyncedDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateCustomerShareSyncedDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateCustomerShareSyncedDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateCustomerShareSyncedDTO" /> class.
        /// </summary>
        public UpdateCustomerShareSyncedDTO(long customerId = default(long), long? dataShareId = default(long?), string reference = default(string), long sharedTeamId = default(long), bool synced = default(bool), long _version = default(long))
        {
            this.CustomerId = customerId;
            this.DataShareId = dataShareId;
            this.Reference = reference;
            this.SharedTeamId = sharedTeamId;
            this.Synced = synced;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets CustomerId
        /// </summary>
        [DataMember(Name = "customerId", EmitDefaultValue = false)]
        public long CustomerId { get; set; }

        /// <summary>
        /// Gets or Sets DataShareId
        /// </summary>
        [DataMember(Name = "dataShareId", EmitDefaultValue = false)]
        public long? DataShareId { get; set; }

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
