using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewVRTBandDTO
    /// </summary>
    [DataContract(Name = "NewVRTBandDTO")]
    public partial class NewVRTBandDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewVRTBandDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewVRTBandDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewVRTBandDTO" /> class.
        /// </summary>
        public NewVRTBandDTO(string colour = default(string), double phValue = default(double), int rate = default(int))
        {
            this.Colour = colour;
            this.PhValue = phValue;
            this.Rate = rate;
        }

        /// <summary>
        /// Gets or Sets Colour
        /// </summary>
        [DataMember(Name = "colour", EmitDefaultValue = false)]
        public string Colour { get; set; }

        /// <summary>
        /// Gets or Sets PhValue
        /// </summary>
        [DataMember(Name = "phValue", EmitDefaultValue = false)]
        public double PhValue { get; set; }

        /// <summary>
        /// Gets or Sets Rate
        /// </summary>
        [DataMember(Name = "rate", EmitDefaultValue = false)]
        public int Rate { get; set; }
    }
}
