using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Alriria.BlackBoxAPI.Client.Client;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// ReportSummaryDTO
    /// </summary>
    [DataContract(Name = "ReportSummaryDTO")]
    public partial class ReportSummaryDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets Year
        /// </summary>
        [DataMember(Name = "year", EmitDefaultValue = false)]
        public int Year { get; set; }

        /// <summary>
        /// Gets or Sets Field
        /// </summary>
        [DataMember(Name = "field", EmitDefaultValue = false)]
        public FieldDTO Field { get; set; }

        /// <summary>
        /// Gets or Sets ResultTestItem
        /// </summary>
        [DataMember(Name = "resultTestItem", EmitDefaultValue = false)]
        public ResultTestItemDTO ResultTestItem { get; set; }

        /// <summary>
        /// Gets or Sets SampleResultCreationDate
        /// </summary>
        [DataMember(Name = "sampleResultCreationDate", EmitDefaultValue = false)]
        public DateTime SampleResultCreationDate { get; set; }

        /// <summary>
        /// Gets or Sets ContourSummary
        /// </summary>
        [DataMember(Name = "contourSummary", EmitDefaultValue = false)]
        public ContourSummaryDTO ContourSummary { get; set; }

        /// <summary>
        /// Gets or Sets VrtSummary
        /// </summary>
        [DataMember(Name = "vrtSummary", EmitDefaultValue = false)]
        [JsonProperty("vrtSummary", ItemConverterType = typeof(MappingUtils.RawObjectConverter))]
        public List<object> VrtSummary { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
