/*
 * Carries an optional module type; a null ModuleType is left out of the JSON.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// ModuleDTO
    /// </summary>
    [DataContract(Name = "ModuleDTO")]
    public partial class ModuleDTO
    {
        /// <summary>
        /// Defines ModuleType
        /// </summary>
        public enum ModuleTypeEnum
        {
            /// <summary>
            /// No converter is attached, and names share numbers: NUMBER_1, PH and FarmPH are
            /// equal, so which name ToString gives for 1 is undefined.
            /// </summary>
            NUMBER_1 = 1,

            PH = 1,

            FarmPH = 1,

            NUMBER_2 = 2,

            PK = 2,

            FarmPKMGWorking = 2,

            NUMBER_11 = 11,

            NUMBER_12 = 12
        }

        /// <summary>
        /// Gets or Sets ModuleType
        /// </summary>
        [DataMember(Name = "moduleType", EmitDefaultValue = false)]
        public ModuleTypeEnum? ModuleType { get; set; }
    }
}
