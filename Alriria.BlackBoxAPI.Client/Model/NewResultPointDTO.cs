using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewResultPointDTO
    /// </summary>
    [DataContract(Name = "NewResultPointDTO")]
    public partial class NewResultPointDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewResultPointDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewResultPointDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewResultPointDTO" /> class.
        /// </summary>
        public NewResultPointDTO(NewLocationDTO location = default(NewLocationDTO), string pointReference = default(string), string pointValue = default(string))
        {
            this.Location = location;
            this.PointReference = pointReference;
            this.PointValue = pointValue;
        }

        /// <summary>
        /// Gets or Sets Location
        /// </summary>
        [DataMember(Name = "location", EmitDefaultValue = false)]
        public NewLocationDTO Location { get; set; }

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
