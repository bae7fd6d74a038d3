using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewSoilAnalysisTemplateDTO
    /// </summary>
    [DataContract(Name = "NewSoilAnalysisTemplateDTO")]
    public partial class NewSoilAnalysisTemplateDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewSoilAnalysisTemplateDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewSoilAnalysisTemplateDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewSoilAnalysisTemplateDTO" /> class.
        /// </summary>
        public NewSoilAnalysisTemplateDTO(string name = default(string), List<long> testItemIds = default(List<long>))
        {
            this.Name = name;
            this.TestItemIds = testItemIds;
        }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets TestItemIds
        /// </summary>
        [DataMember(Name = "testItemIds", EmitDefaultValue = false)]
        public List<long> TestItemIds { get; set; }
    }
}
