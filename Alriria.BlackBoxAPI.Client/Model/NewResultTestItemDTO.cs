using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewResultTestItemDTO
    /// </summary>
    [DataContract(Name = "NewResultTestItemDTO")]
    public partial class NewResultTestItemDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewResultTestItemDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewResultTestItemDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewResultTestItemDTO" /> class.
        /// </summary>
        public NewResultTestItemDTO(bool derivedFromAverage = default(bool), List<NewResultPointDTO> resultPoints = default(List<NewResultPointDTO>), long testItemId = default(long))
        {
            this.DerivedFromAverage = derivedFromAverage;
            this.ResultPoints = resultPoints;
            this.TestItemId = testItemId;
        }

        /// <summary>
        /// Gets or Sets DerivedFromAverage
        /// </summary>
        [DataMember(Name = "derivedFromAverage", EmitDefaultValue = false)]
        public bool DerivedFromAverage { get; set; }

        /// <summary>
        /// Gets or Sets ResultPoints
        /// </summary>
        [DataMember(Name = "resultPoints", EmitDefaultValue = false)]
        public List<NewResultPointDTO> ResultPoints { get; set; }

        /// <summary>
        /// Gets or Sets TestItemId
        /// </summary>
        [DataMember(Name = "testItemId", EmitDefaultValue = false)]
        public long TestItemId { get; set; }
    }
}
