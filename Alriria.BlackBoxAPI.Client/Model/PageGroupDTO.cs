using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// PageGroupDTO
    /// </summary>
    [DataContract(Name = "PageGroupDTO")]
    public partial class PageGroupDTO
    {
        /// <summary>
        /// Gets or Sets Content
        /// </summary>
        [DataMember(Name = "content", EmitDefaultValue = false)]
        public List<GroupDTO> Content { get; set; }
    }
}
