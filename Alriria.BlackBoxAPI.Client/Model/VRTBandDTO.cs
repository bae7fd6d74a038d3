using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// VRTBandDTO
    /// </summary>
    [DataContract(Name = "VRTBandDTO")]
    public partial class VRTBandDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="VRTBandDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected VRTBandDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="VRTBandDTO" /> class.
        /// </summary>
        public VRTBandDTO(string colour = default(string), long id = default(long), double phValue = default(double), double? rate = default(double?), long _version = default(long))
        {
            this.Colour = colour;
            this.Id = id;
            this.PhValue = phValue;
            this.Rate = rate;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets Colour
        /// </summary>
        [DataMember(Name = "colour", EmitDefaultValue = false)]
        public string Colour { get; set; }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets PhValue
        /// </summary>
        [DataMember(Name = "phValue", EmitDefaultValue = false)]
        public double PhValue { get; set; }

        /// <summary>
        /// Gets or Sets Rate
        /// </summary>
        [DataMember(Name = "rate", EmitDefaultValue = false)]
        public double? Rate { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
