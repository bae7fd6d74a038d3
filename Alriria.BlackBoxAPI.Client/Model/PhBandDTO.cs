using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// PhBandDTO
    /// </summary>
    [DataContract(Name = "PhBandDTO")]
    public partial class PhBandDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="PhBandDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected PhBandDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="PhBandDTO" /> class.
        /// </summary>
        public PhBandDTO(string colour = default(string), double value = default(double))
        {
            this.Colour = colour;
            this.Value = value;
        }

        /// <summary>
        /// Gets or Sets Colour
        /// </summary>
        [DataMember(Name = "colour", EmitDefaultValue = false)]
        public string Colour { get; set; }

        /// <summary>
        /// Gets or Sets Value
        /// </summary>
        [DataMember(Name = "value", EmitDefaultValue = false)]
        public double Value { get; set; }
    }
}
