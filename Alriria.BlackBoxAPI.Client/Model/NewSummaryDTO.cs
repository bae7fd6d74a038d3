using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewSummaryDTO
    /// </summary>
    [DataContract(Name = "NewSummaryDTO")]
    public partial class NewSummaryDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewSummaryDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewSummaryDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewSummaryDTO" /> class.
        /// </summary>
        public NewSummaryDTO(long? operatorId = default(long?))
        {
            this.OperatorId = operatorId;
        }

        /// <summary>
        /// Gets or Sets OperatorId
        /// </summary>
        [DataMember(Name = "operatorId", EmitDefaultValue = false)]
        public long? OperatorId { get; set; }
    }
}
