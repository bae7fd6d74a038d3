using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewReportSummaryDTO
    /// </summary>
    [DataContract(Name = "NewReportSummaryDTO")]
    public partial class NewReportSummaryDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewReportSummaryDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewReportSummaryDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewReportSummaryDTO" /> class.
        /// </summary>
        public NewReportSummaryDTO(NewContourSummaryDTO contourSummary = default(NewContourSummaryDTO), List<NewReportSummaryDTOVrtSummaryInner> vrtSummary = default(List<NewReportSummaryDTOVrtSummaryInner>))
        {
            this.ContourSummary = contourSummary;
            this.VrtSummary = vrtSummary;
        }

        /// <summary>
        /// Gets or Sets ContourSummary
        /// </summary>
        [DataMember(Name = "contourSummary", EmitDefaultValue = false)]
        public NewContourSummaryDTO ContourSummary { get; set; }

        /// <summary>
        /// Gets or Sets VrtSummary
        /// </summary>
        [DataMember(Name = "vrtSummary", EmitDefaultValue = false)]
        public List<NewReportSummaryDTOVrtSummaryInner> VrtSummary { get; set; }
    }
}
