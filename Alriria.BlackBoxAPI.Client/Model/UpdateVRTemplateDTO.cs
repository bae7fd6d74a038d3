using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateVRTemplateDTO
    /// </summary>
    [DataContract(Name = "UpdateVRTemplateDTO")]
    public partial class UpdateVRTemplateDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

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

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
