using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// SoilAnalysisTemplateDTO
    /// </summary>
    [DataContract(Name = "SoilAnalysisTemplateDTO")]
    public partial class SoilAnalysisTemplateDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets ReadOnly
        /// </summary>
        [DataMember(Name = "readOnly", EmitDefaultValue = false)]
        public bool ReadOnly { get; set; }

        /// <summary>
        /// Gets or Sets TestItems
        /// </summary>
        [DataMember(Name = "testItems", EmitDefaultValue = false)]
        public List<TestItemDTO> TestItems { get; set; }
    }
}
