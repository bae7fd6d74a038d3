using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewSubscriptionDTO
    /// </summary>
    [DataContract(Name = "NewSubscriptionDTO")]
    public partial class NewSubscriptionDTO
    {
        /// <summary>
        /// Gets or Sets PlanPriceId
        /// </summary>
        [DataMember(Name = "planPriceId", EmitDefaultValue = false)]
        public string PlanPriceId { get; set; }
    }
}
