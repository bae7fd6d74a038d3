using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FieldOperatorSettingsDTO
    /// </summary>
    [DataContract(Name = "FieldOperatorSettingsDTO")]
    public partial class FieldOperatorSettingsDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets CanAddCustomerFarms
        /// </summary>
        [DataMember(Name = "canAddCustomerFarms", EmitDefaultValue = false)]
        public bool CanAddCustomerFarms { get; set; }

        /// <summary>
        /// Gets or Sets CanAddFields
        /// </summary>
        [DataMember(Name = "canAddFields", EmitDefaultValue = false)]
        public bool CanAddFields { get; set; }

        /// <summary>
        /// Gets or Sets SyncTasksOnly
        /// </summary>
        [DataMember(Name = "syncTasksOnly", EmitDefaultValue = false)]
        public bool SyncTasksOnly { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
