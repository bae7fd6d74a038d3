using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// CustomerWithFarmsDTO
    /// </summary>
    [DataContract(Name = "CustomerWithFarmsDTO")]
    public partial class CustomerWithFarmsDTO : CustomerDTO
    {
        /// <summary>
        /// Gets or Sets Farms
        /// </summary>
        [DataMember(Name = "farms", EmitDefaultValue = false)]
        public List<FarmDTO> Farms { get; set; }
    }
}
