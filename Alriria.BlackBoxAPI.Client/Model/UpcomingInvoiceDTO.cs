using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpcomingInvoiceDTO
    /// </summary>
    [DataContract(Name = "UpcomingInvoiceDTO")]
    public partial class UpcomingInvoiceDTO
    {
        /// <summary>
        /// Gets or Sets Total
        /// </summary>
        [DataMember(Name = "total", EmitDefaultValue = false)]
        public double? Total { get; set; }
    }
}
