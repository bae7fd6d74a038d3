using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewVRTemplateDTO
    /// </summary>
    [DataContract(Name = "NewVRTemplateDTO")]
    public partial class NewVRTemplateDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewVRTemplateDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewVRTemplateDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewVRTemplateDTO" /> class.
        /// </summary>
        public NewVRTemplateDTO(long limeInputId = default(long), double maxLimeRate = default(double), string name = default(string), double targetPhValue = default(double), List<NewVRTBandDTO> vrtBands = default(List<NewVRTBandDTO>))
        {
            this.LimeInputId = limeInputId;
            this.MaxLimeRate = maxLimeRate;
            this.Name = name;
            this.TargetPhValue = targetPhValue;
            this.VrtBands = vrtBands;
        }

        /// <summary>
        /// Gets or Sets LimeInputId
        /// </summary>
        [DataMember(Name = "limeInputId", EmitDefaultValue = false)]
        public long LimeInputId { get; set; }

        /// <summary>
        /// Gets or Sets MaxLimeRate
        /// </summary>
        [DataMember(Name = "maxLimeRate", EmitDefaultValue = false)]
        public double MaxLimeRate { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets TargetPhValue
        /// </summary>
        [DataMember(Name = "targetPhValue", EmitDefaultValue = false)]
        public double TargetPhValue { get; set; }

        /// <summary>
        /// Gets or Sets VrtBands
        /// </summary>
        [DataMember(Name = "vrtBands", EmitDefaultValue = false)]
        public List<NewVRTBandDTO> VrtBands { get; set; }
    }
}
