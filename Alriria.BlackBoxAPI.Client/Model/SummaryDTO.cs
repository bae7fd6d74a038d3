using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// SummaryDTO
    /// </summary>
    [DataContract(Name = "SummaryDTO")]
    public partial class SummaryDTO
    {
        /// <summary>
        /// Gets or Sets Operator
        /// </summary>
        [DataMember(Name = "operator", EmitDefaultValue = false)]
        public AppUserDTO Operator { get; set; }
    }
}
