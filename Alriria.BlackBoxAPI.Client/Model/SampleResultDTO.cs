using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// SampleResultDTO
    /// </summary>
    [DataContract(Name = "SampleResultDTO")]
    public partial class SampleResultDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets CreationDate
        /// </summary>
        [DataMember(Name = "creationDate", EmitDefaultValue = false)]
        public DateTime CreationDate { get; set; }

        /// <summary>
        /// Gets or Sets FieldId
        /// </summary>
        [DataMember(Name = "fieldId", EmitDefaultValue = false)]
        public long? FieldId { get; set; }

        /// <summary>
        /// Gets or Sets SamplePlanJobId
        /// </summary>
        [DataMember(Name = "samplePlanJobId", EmitDefaultValue = false)]
        public long? SamplePlanJobId { get; set; }

        /// <summary>
        /// Gets or Sets WholeFieldSample
        /// </summary>
        [DataMember(Name = "wholeFieldSample", EmitDefaultValue = false)]
        public bool WholeFieldSample { get; set; }

        /// <summary>
        /// Gets or Sets ResultTestItems
        /// </summary>
        [DataMember(Name = "resultTestItems", EmitDefaultValue = false)]
        public List<ResultTestItemDTO> ResultTestItems { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
