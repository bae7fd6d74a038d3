using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// MapFileCheckDTO
    /// </summary>
    [DataContract(Name = "MapFileCheckDTO")]
    public partial class MapFileCheckDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="MapFileCheckDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected MapFileCheckDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="MapFileCheckDTO" /> class.
        /// </summary>
        public MapFileCheckDTO(List<string> fileNames = default(List<string>))
        {
            this.FileNames = fileNames;
        }

        /// <summary>
        /// Gets or Sets FileNames
        /// </summary>
        [DataMember(Name = "fileNames", EmitDefaultValue = false)]
        public List<string> FileNames { get; set; }
    }
}
