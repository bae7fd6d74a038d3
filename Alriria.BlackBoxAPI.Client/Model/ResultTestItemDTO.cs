using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// ResultTestItemDTO
    /// </summary>
    [DataContract(Name = "ResultTestItemDTO")]
    public partial class ResultTestItemDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets DerivedFromAverage
        /// </summary>
        [DataMember(Name = "derivedFromAverage", EmitDefaultValue = false)]
        public bool DerivedFromAverage { get; set; }

        /// <summary>
        /// Gets or Sets TestItem
        /// </summary>
        [DataMember(Name = "testItem", EmitDefaultValue = false)]
        public TestItemDTO TestItem { get; set; }

        /// <summary>
        /// Gets or Sets ResultPoints
        /// </summary>
        [DataMember(Name = "resultPoints", EmitDefaultValue = false)]
        public List<ResultPointDTO> ResultPoints { get; set; }
    }
}
