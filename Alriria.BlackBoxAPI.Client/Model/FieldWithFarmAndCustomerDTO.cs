using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FieldWithFarmAndCustomerDTO
    /// </summary>
    [DataContract(Name = "FieldWithFarmAndCustomerDTO")]
    public partial class FieldWithFarmAndCustomerDTO : FieldDTO
    {
        /// <summary>
        /// Gets or Sets Farm
        /// </summary>
        [DataMember(Name = "farm", EmitDefaultValue = false)]
        public FarmDTO Farm { get; set; }

        /// <summary>
        /// Gets or Sets Customer
        /// </summary>
        [DataMember(Name = "customer", EmitDefaultValue = false)]
        public CustomerDTO Customer { get; set; }
    }
}
