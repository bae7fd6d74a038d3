using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewLocationDTO
    /// </summary>
    [DataContract(Name = "NewLocationDTO")]
    public partial class NewLocationDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewLocationDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewLocationDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewLocationDTO" /> class.
        /// </summary>
        public NewLocationDTO(double latitude = default(double), double longitude = default(double), double? altitude = default(double?))
        {
            this.Latitude = latitude;
            this.Longitude = longitude;
            this.Altitude = altitude;
        }

        /// <summary>
        /// Gets or Sets Latitude
        /// </summary>
        [DataMember(Name = "latitude", EmitDefaultValue = false)]
        public double Latitude { get; set; }

        /// <summary>
        /// Gets or Sets Longitude
        /// </summary>
        [DataMember(Name = "longitude", EmitDefaultValue = false)]
        public double Longitude { get; set; }

        /// <summary>
        /// Gets or Sets Altitude
        /// </summary>
        [DataMember(Name = "altitude", EmitDefaultValue = false)]
        public double? Altitude { get; set; }
    }
}
