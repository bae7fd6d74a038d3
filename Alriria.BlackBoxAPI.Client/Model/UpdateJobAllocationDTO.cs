using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateJobAllocationDTO
    /// </summary>
    [DataContract(Name = "UpdateJobAllocationDTO")]
    public partial class UpdateJobAllocationDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateJobAllocationDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateJobAllocationDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateJobAllocationDTO" /> class.
        /// </summary>
        public UpdateJobAllocationDTO(long jobId = default(long), List<long> userIds = default(List<long>))
        {
            this.JobId = jobId;
            this.UserIds = userIds;
        }

        /// <summary>
        /// Gets or Sets JobId
        /// </summary>
        [DataMember(Name = "jobId", EmitDefaultValue = false)]
        public long JobId { get; set; }

        /// <summary>
        /// Gets or Sets UserIds
        /// </summary>
        [DataMember(Name = "userIds", EmitDefaultValue = false)]
        public List<long> UserIds { get; set; }
    }
}
