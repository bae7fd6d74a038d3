using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FieldShareAttributesWithFarmAndCustomerDTO
    /// </summary>
    [DataContract(Name = "FieldShareAttributesWithFarmAndCustomerDTO")]
    public partial class FieldShareAttributesWithFarmAndCustomerDTO : FieldShareAttributesDTO
    {
        /// <summary>
        /// Gets or Sets FarmShareAttributes
        /// </summary>
        [DataMember(Name = "farmShareAttributes", EmitDefaultValue = false)]
        public FarmShareAttributesDTO FarmShareAttributes { get; set; }

        /// <summary>
        /// Gets or Sets CustomerShareAttributes
        /// </summary>
        [DataMember(Name = "customerShareAttributes", EmitDefaultValue = false)]
        public CustomerShareAttributesDTO CustomerShareAttributes { get; set; }
    }
}
