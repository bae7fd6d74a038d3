using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// AuthLogin
    /// </summary>
    [DataContract(Name = "AuthLogin")]
    public partial class AuthLogin
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AuthLogin" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected AuthLogin() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="AuthLogin" /> class.
        /// </summary>
        public AuthLogin(string email = default(string), string password = default(string))
        {
            this.Email = email;
            this.Password = password;
        }

        /// <summary>
        /// Gets or Sets Email
        /// </summary>
        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string Email { get; set; }

        /// <summary>
        /// Gets or Sets Password
        /// </summary>
        [DataMember(Name = "password", EmitDefaultValue = false)]
        public string Password { get; set; }
    }
}
