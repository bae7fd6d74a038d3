/*
 * Holds a role whose Name is a nullable enum converted through AliasStringEnumConverter; null
 * means no name was set.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// Role
    /// </summary>
    [DataContract(Name = "Role")]
    public partial class Role
    {
        /// <summary>
        /// Defines Name
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum NameEnum
        {
            [EnumMember(Value = "ANYUSER")]
            ANYUSER = 1,

            [EnumMember(Value = "ALRIRIAADMIN")]
            ALRIRIAADMIN = 2,

            /// <summary>
            /// Number2 has no EnumMember value and reuses 2, so it equals ALRIRIAADMIN. The two
            /// cannot both be case labels in one switch, and Enum.ToString for 2 may return either
            /// name.
            /// </summary>
            Number2 = 2,

            [EnumMember(Value = "GROUPADMIN")]
            GROUPADMIN = 3,

            Number3 = 3,

            [EnumMember(Value = "FIELDOP")]
            FIELDOP = 4
        }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public NameEnum? Name { get; set; }
    }
}
