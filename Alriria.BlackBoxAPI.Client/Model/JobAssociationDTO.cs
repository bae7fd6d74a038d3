using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// JobAssociationDTO
    /// </summary>
    [DataContract(Name = "JobAssociationDTO")]
    public partial class JobAssociationDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets RelatedJob
        /// </summary>
        [DataMember(Name = "relatedJob", EmitDefaultValue = false)]
        public JobDTO RelatedJob { get; set; }
    }
}
