using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateResultTestItemDTO
    /// </summary>
    [DataContract(Name = "UpdateResultTestItemDTO")]
    public partial class UpdateResultTestItemDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateResultTestItemDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateResultTestItemDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateResultTestItemDTO" /> class.
        /// </summary>
        public UpdateResultTestItemDTO(bool derivedFromAverage = default(bool), long id = default(long), List<NewResultPointDTO> resultPoints = default(List<NewResultPointDTO>))
        {
            this.DerivedFromAverage = derivedFromAverage;
            this.Id = id;
            this.ResultPoints = resultPoints;
        }

        /// <summary>
        /// Gets or Sets DerivedFromAverage
        /// </summary>
        [DataMember(Name = "derivedFromAverage", EmitDefaultValue = false)]
        public bool DerivedFromAverage { get; set; }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets ResultPoints
        /// </summary>
        [DataMember(Name = "resultPoints", EmitDefaultValue = false)]
        public List<NewResultPointDTO> ResultPoints { get; set; }
    }
}
