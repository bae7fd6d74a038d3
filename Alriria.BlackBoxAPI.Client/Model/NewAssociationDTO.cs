using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewAssociationDTO
    /// </summary>
    [DataContract(Name = "NewAssociationDTO")]
    public partial class NewAssociationDTO
    {
        /// <summary>
        /// Defines AssociationType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum AssociationTypeEnum
        {
            [EnumMember(Value = "MAP")]
            MAP = 1,

            MapAssociation = 1,

            [EnumMember(Value = "JOB")]
            JOB = 2
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewAssociationDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewAssociationDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewAssociationDTO" /> class.
        /// </summary>
        public NewAssociationDTO(AssociationTypeEnum? associationType = default(AssociationTypeEnum?), long relatedId = default(long))
        {
            this.AssociationType = associationType;
            this.RelatedId = relatedId;
        }

        /// <summary>
        /// Gets or Sets AssociationType
        /// </summary>
        [DataMember(Name = "associationType", EmitDefaultValue = false)]
        public AssociationTypeEnum? AssociationType { get; set; }

        /// <summary>
        /// Gets or Sets RelatedId
        /// </summary>
        [DataMember(Name = "relatedId", EmitDefaultValue = false)]
        public long RelatedId { get; set; }
    }
}
