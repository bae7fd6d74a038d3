using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FarmWithCustomerDTO
    /// </summary>
    [DataContract(Name = "FarmWithCustomerDTO")]
    public partial class FarmWithCustomerDTO : FarmDTO
    {
        /// <summary>
        /// Gets or Sets Customer
        /// </summary>
        [DataMember(Name = "customer", EmitDefaultValue = false)]
        public CustomerDTO Customer { get; set; }
    }
}
