using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdatePhBandDTO
    /// </summary>
    [DataContract(Name = "UpdatePhBandDTO")]
    public partial class UpdatePhBandDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdatePhBandDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdatePhBandDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdatePhBandDTO" /> class.
        /// </summary>
        public UpdatePhBandDTO(string colour = default(string), double value = default(double))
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
