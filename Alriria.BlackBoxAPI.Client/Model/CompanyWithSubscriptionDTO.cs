using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// CompanyWithSubscriptionDTO
    /// </summary>
    [DataContract(Name = "CompanyWithSubscriptionDTO")]
    public partial class CompanyWithSubscriptionDTO
    {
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
        /// Gets or Sets MainAddress
        /// </summary>
        [DataMember(Name = "mainAddress", EmitDefaultValue = false)]
        public AddressDTO MainAddress { get; set; }

        /// <summary>
        /// Gets or Sets Subscription
        /// </summary>
        [DataMember(Name = "subscription", EmitDefaultValue = false)]
        public SubscriptionDTO Subscription { get; set; }
    }
}
