using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewSampleResultDTO
    /// </summary>
    [DataContract(Name = "NewSampleResultDTO")]
    public partial class NewSampleResultDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewSampleResultDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewSampleResultDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewSampleResultDTO" /> class.
        /// </summary>
        public NewSampleResultDTO(DateTime? creationDate = default(DateTime?), long? fieldId = default(long?), List<NewResultTestItemDTO> resultTestItems = default(List<NewResultTestItemDTO>), long? samplePlanJobId = default(long?), string templateName = default(string))
        {
            this.CreationDate = creationDate;
            this.FieldId = fieldId;
            this.ResultTestItems = resultTestItems;
            this.SamplePlanJobId = samplePlanJobId;
            this.TemplateName = templateName;
        }

        /// <summary>
        /// Gets or Sets CreationDate
        /// </summary>
        [DataMember(Name = "creationDate", EmitDefaultValue = false)]
        public DateTime? CreationDate { get; set; }

        /// <summary>
        /// Gets or Sets FieldId
        /// </summary>
        [DataMember(Name = "fieldId", EmitDefaultValue = false)]
        public long? FieldId { get; set; }

        /// <summary>
        /// Gets or Sets ResultTestItems
        /// </summary>
        [DataMember(Name = "resultTestItems", EmitDefaultValue = false)]
        public List<NewResultTestItemDTO> ResultTestItems { get; set; }

        /// <summary>
        /// Gets or Sets SamplePlanJobId
        /// </summary>
        [DataMember(Name = "samplePlanJobId", EmitDefaultValue = false)]
        public long? SamplePlanJobId { get; set; }

        /// <summary>
        /// Gets or Sets TemplateName
        /// </summary>
        [DataMember(Name = "templateName", EmitDefaultValue = false)]
        public string TemplateName { get; set; }
    }
}
