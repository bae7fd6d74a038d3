using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateSoilBandDTO
    /// </summary>
    [DataContract(Name = "UpdateSoilBandDTO")]
    public partial class UpdateSoilBandDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateSoilBandDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateSoilBandDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateSoilBandDTO" /> class.
        /// </summary>
        public UpdateSoilBandDTO(string colour = default(string), string index = default(string), double value = default(double))
        {
            this.Colour = colour;
            this.Index = index;
            this.Value = value;
        }

        /// <summary>
        /// Gets or Sets Colour
        /// </summary>
        [DataMember(Name = "colour", EmitDefaultValue = false)]
        public string Colour { get; set; }

        /// <summary>
        /// Gets or Sets Index
        /// </summary>
        [DataMember(Name = "index", EmitDefaultValue = false)]
        public string Index { get; set; }

        /// <summary>
        /// Gets or Sets Value
        /// </summary>
        [DataMember(Name = "value", EmitDefaultValue = true)]
        public double Value { get; set; }
    }
}
