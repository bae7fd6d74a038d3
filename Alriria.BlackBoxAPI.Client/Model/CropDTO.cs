using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// CropDTO
    /// </summary>
    [DataContract(Name = "CropDTO")]
    public partial class CropDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets CropName
        /// </summary>
        [DataMember(Name = "cropName", EmitDefaultValue = false)]
        public string CropName { get; set; }
    }
}
