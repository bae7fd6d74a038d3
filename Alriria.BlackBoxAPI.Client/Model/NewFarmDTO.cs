using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewFarmDTO
    /// </summary>
    [DataContract(Name = "NewFarmDTO")]
    public partial class NewFarmDTO
    {
        /// <summary>
        /// Defines DefaultAreaUnit
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum DefaultAreaUnitEnum
        {
            [EnumMember(Value = "HECTARES")]
            HECTARES = 1,

            HA = 1,

            [EnumMember(Value = "ACRES")]
            ACRES = 2
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewFarmDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewFarmDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewFarmDTO" /> class.
        /// </summary>
        public NewFarmDTO(NewAddressDTO address = default(NewAddressDTO), NewContactDTO contact = default(NewContactDTO), string country = default(string), DefaultAreaUnitEnum? defaultAreaUnit = default(DefaultAreaUnitEnum?), bool isUnlicensed = default(bool), NewExternalLinkDTO externalLink = default(NewExternalLinkDTO), string metadata = default(string), string name = default(string), string notes = default(string))
        {
            this.Address = address;
            this.Contact = contact;
            this.Country = country;
            this.DefaultAreaUnit = defaultAreaUnit;
            this.IsUnlicensed = isUnlicensed;
            this.ExternalLink = externalLink;
            this.Metadata = metadata;
            this.Name = name;
            this.Notes = notes;
        }

        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public NewAddressDTO Address { get; set; }

        /// <summary>
        /// Gets or Sets Contact
        /// </summary>
        [DataMember(Name = "contact", EmitDefaultValue = false)]
        public NewContactDTO Contact { get; set; }

        /// <summary>
        /// Gets or Sets Country
        /// </summary>
        [DataMember(Name = "country", EmitDefaultValue = false)]
        public string Country { get; set; }

        /// <summary>
        /// Gets or Sets DefaultAreaUnit
        /// </summary>
        [DataMember(Name = "defaultAreaUnit", EmitDefaultValue = false)]
        public DefaultAreaUnitEnum? DefaultAreaUnit { get; set; }

        /// <summary>
        /// Gets or Sets IsUnlicensed
        /// </summary>
        [DataMember(Name = "isUnlicensed", EmitDefaultValue = false)]
        public bool IsUnlicensed { get; set; }

        /// <summary>
        /// Gets or Sets ExternalLink
        /// </summary>
        [DataMember(Name = "externalLink", EmitDefaultValue = false)]
        public NewExternalLinkDTO ExternalLink { get; set; }

        /// <summary>
        /// Gets or Sets Metadata
        /// </summary>
        [DataMember(Name = "metadata", EmitDefaultValue = false)]
        public string Metadata { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets Notes
        /// </summary>
        [DataMember(Name = "notes", EmitDefaultValue = false)]
        public string Notes { get; set; }
    }
}
