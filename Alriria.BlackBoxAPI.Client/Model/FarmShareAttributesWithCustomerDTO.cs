using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FarmShareAttributesWithCustomerDTO
    /// </summary>
    [DataContract(Name = "FarmShareAttributesWithCustomerDTO")]
    public partial class FarmShareAttributesWithCustomerDTO : FarmShareAttributesDTO
    {
        /// <summary>
        /// Gets or Sets CustomerShareAttributes
        /// </summary>
        [DataMember(Name = "customerShareAttributes", EmitDefaultValue = false)]
        public CustomerShareAttributesDTO CustomerShareAttributes { get; set; }
    }
}
