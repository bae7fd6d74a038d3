using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// ResultPointDTO
    /// </summary>
    [DataContract(Name = "ResultPointDTO")]
    public partial class ResultPointDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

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
        /// Gets or Sets PointReference
        /// </summary>
        [DataMember(Name = "pointReference", EmitDefaultValue = false)]
        public string PointReference { get; set; }

        /// <summary>
        /// Gets or Sets PointValue
        /// </summary>
        [DataMember(Name = "pointValue", EmitDefaultValue = false)]
        public string PointValue { get; set; }
    }
}
