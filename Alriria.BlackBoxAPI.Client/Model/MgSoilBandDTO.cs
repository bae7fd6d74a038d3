using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// MgSoilBandDTO
    /// </summary>
    [DataContract(Name = "MgSoilBandDTO")]
    public partial class MgSoilBandDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="MgSoilBandDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected MgSoilBandDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="MgSoilBandDTO" /> class.
        /// </summary>
        public MgSoilBandDTO(string colour = default(string), string index = default(string), double value = default(double))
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
        [DataMember(Name = "value", EmitDefaultValue = false)]
        public double Value { get; set; }
    }
}
