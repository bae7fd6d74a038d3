using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewContourSummaryDTO
    /// </summary>
    [DataContract(Name = "NewContourSummaryDTO")]
    public partial class NewContourSummaryDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewContourSummaryDTO" /> class.
        /// </summary>
        public NewContourSummaryDTO() { }

        /// <summary>
        /// Gets or Sets ContourMapId
        /// </summary>
        [DataMember(Name = "contourMapId", EmitDefaultValue = false)]
        public long? ContourMapId { get; set; }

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
