using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UserPricesDTO
    /// </summary>
    [DataContract(Name = "UserPricesDTO")]
    public partial class UserPricesDTO
    {
        /// <summary>
        /// Gets or Sets Prices
        /// </summary>
        [DataMember(Name = "prices", EmitDefaultValue = false)]
        public List<UserPriceDTO> Prices { get; set; }
    }
}
