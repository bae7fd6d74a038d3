using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// DeleteJobAllocationDTO
    /// </summary>
    [DataContract(Name = "DeleteJobAllocationDTO")]
    public partial class DeleteJobAllocationDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DeleteJobAllocationDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected DeleteJobAllocationDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="DeleteJobAllocationDTO" /> class.
        /// </summary>
        public DeleteJobAllocationDTO(List<long> jobAllocationIds = default(List<long>), long _version = default(long))
        {
            this.JobAllocationIds = jobAllocationIds;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets JobAllocationIds
        /// </summary>
        [DataMember(Name = "jobAllocationIds", EmitDefaultValue = false)]
        public List<long> JobAllocationIds { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
