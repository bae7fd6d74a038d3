using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewPhoneNumberDTO
    /// </summary>
    [DataContract(Name = "NewPhoneNumberDTO")]
    public partial class NewPhoneNumberDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewPhoneNumberDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewPhoneNumberDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewPhoneNumberDTO" /> class.
        /// </summary>
        public NewPhoneNumberDTO(string countryCode = default(string), string number = default(string))
        {
            this.CountryCode = countryCode;
            this.Number = number;
        }

        /// <summary>
        /// Gets or Sets CountryCode
        /// </summary>
        [DataMember(Name = "countryCode", EmitDefaultValue = false)]
        public string CountryCode { get; set; }

        /// <summary>
        /// Gets or Sets Number
        /// </summary>
        [DataMember(Name = "number", EmitDefaultValue = false)]
        public string Number { get; set; }
    }
}
