using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewContactDTO
    /// </summary>
    [DataContract(Name = "NewContactDTO")]
    public partial class NewContactDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewContactDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewContactDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewContactDTO" /> class.
        /// </summary>
        public NewContactDTO(string contactName = default(string), string email = default(string), string jobTitle = default(string), NewPhoneNumberDTO mobile = default(NewPhoneNumberDTO), NewPhoneNumberDTO telephone = default(NewPhoneNumberDTO))
        {
            this.ContactName = contactName;
            this.Email = email;
            this.JobTitle = jobTitle;
            this.Mobile = mobile;
            this.Telephone = telephone;
        }

        /// <summary>
        /// Gets or Sets ContactName
        /// </summary>
        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        /// <summary>
        /// Gets or Sets Email
        /// </summary>
        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string Email { get; set; }

        /// <summary>
        /// Gets or Sets JobTitle
        /// </summary>
        [DataMember(Name = "jobTitle", EmitDefaultValue = false)]
        public string JobTitle { get; set; }

        /// <summary>
        /// Gets or Sets Mobile
        /// </summary>
        [DataMember(Name = "mobile", EmitDefaultValue = false)]
        public NewPhoneNumberDTO Mobile { get; set; }

        /// <summary>
        /// Gets or Sets Telephone
        /// </summary>
        [DataMember(Name = "telephone", EmitDefaultValue = false)]
        public NewPhoneNumberDTO Telephone { get; set; }
    }
}
