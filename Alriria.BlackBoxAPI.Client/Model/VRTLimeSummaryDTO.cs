using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// VRTLimeSummaryDTO
    /// </summary>
    [DataContract(Name = "VRTLimeSummaryDTO")]
    public partial class VRTLimeSummaryDTO
    {
        /// <summary>
        /// Gets or Sets VrtJob
        /// </summary>
        [DataMember(Name = "vrtJob", EmitDefaultValue = false)]
        public JobDTO VrtJob { get; set; }

        /// <summary>
        /// Gets or Sets MinRate
        /// </summary>
        [DataMember(Name = "minRate", EmitDefaultValue = false)]
        public double MinRate { get; set; }

        /// <summary>
        /// Gets or Sets MaxRate
        /// </summary>
        [DataMember(Name = "maxRate", EmitDefaultValue = false)]
        public double MaxRate { get; set; }

        /// <summary>
        /// Gets or Sets AvgRate
        /// </summary>
        [DataMember(Name = "avgRate", EmitDefaultValue = false)]
        public double AvgRate { get; set; }

        /// <summary>
        /// Gets or Sets TotalProduct
        /// </summary>
        [DataMember(Name = "totalProduct", EmitDefaultValue = false)]
        public double TotalProduct { get; set; }

        /// <summary>
        /// Gets or Sets LimeTemplate
        /// </summary>
        [DataMember(Name = "limeTemplate", EmitDefaultValue = false)]
        public VRTemplateDTO LimeTemplate { get; set; }

        /// <summary>
        /// Gets or Sets Year
        /// </summary>
        [DataMember(Name = "year", EmitDefaultValue = false)]
        public int Year { get; set; }

        /// <summary>
        /// Gets or Sets ObjectType
        /// </summary>
        [DataMember(Name = "objectType", EmitDefaultValue = false)]
        public string ObjectType { get; set; }
    }
}
