using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// PageCustomerWithFarmsWithoutFieldsDTO
    /// </summary>
    [DataContract(Name = "PageCustomerWithFarmsWithoutFieldsDTO")]
    public partial class PageCustomerWithFarmsWithoutFieldsDTO
    {
        /// <summary>
        /// Gets or Sets Content
        /// </summary>
        [DataMember(Name = "content", EmitDefaultValue = false)]
        public List<CustomerWithFarmsDTO> Content { get; set; }
    }
}
