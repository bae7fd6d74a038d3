using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// ContourSummaryDTO
    /// </summary>
    [DataContract(Name = "ContourSummaryDTO")]
    public partial class ContourSummaryDTO
    {
        /// <summary>
        /// Gets or Sets ContourMap
        /// </summary>
        [DataMember(Name = "contourMap", EmitDefaultValue = false)]
        public MapDTO ContourMap { get; set; }

        /// <summary>
        /// Gets or Sets MinSample
        /// </summary>
        [DataMember(Name = "minSample", EmitDefaultValue = false)]
        public double? MinSample { get; set; }

        /// <summary>
        /// Gets or Sets MaxSample
        /// </summary>
        [DataMember(Name = "maxSample", EmitDefaultValue = false)]
        public double? MaxSample { get; set; }

        /// <summary>
        /// Gets or Sets AvgSample
        /// </summary>
        [DataMember(Name = "avgSample", EmitDefaultValue = false)]
        public double? AvgSample { get; set; }

        /// <summary>
        /// Gets or Sets MinIndex
        /// </summary>
        [DataMember(Name = "minIndex", EmitDefaultValue = false)]
        public double? MinIndex { get; set; }

        /// <summary>
        /// Gets or Sets MaxIndex
        /// </summary>
        [DataMember(Name = "maxIndex", EmitDefaultValue = false)]
        public double? MaxIndex { get; set; }

        /// <summary>
        /// Gets or Sets AvgIndex
        /// </summary>
        [DataMember(Name = "avgIndex", EmitDefaultValue = false)]
        public double? AvgIndex { get; set; }
    }
}
