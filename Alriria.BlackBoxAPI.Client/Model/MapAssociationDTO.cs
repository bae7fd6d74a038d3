using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// MapAssociationDTO
    /// </summary>
    [DataContract(Name = "MapAssociationDTO")]
    public partial class MapAssociationDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets RelatedMap
        /// </summary>
        [DataMember(Name = "relatedMap", EmitDefaultValue = false)]
        public AssociatedMapDTO RelatedMap { get; set; }
    }
}
