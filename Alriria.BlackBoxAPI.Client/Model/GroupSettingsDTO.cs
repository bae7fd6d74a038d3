using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// GroupSettingsDTO
    /// </summary>
    [DataContract(Name = "GroupSettingsDTO")]
    public partial class GroupSettingsDTO
    {
        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets DisplayCustomerReferenceInTree
        /// </summary>
        [DataMember(Name = "displayCustomerReferenceInTree", EmitDefaultValue = false)]
        public bool DisplayCustomerReferenceInTree { get; set; }

        /// <summary>
        /// Gets or Sets HighlightFieldsWithNoBoundaries
        /// </summary>
        [DataMember(Name = "highlightFieldsWithNoBoundaries", EmitDefaultValue = false)]
        public bool HighlightFieldsWithNoBoundaries { get; set; }

        /// <summary>
        /// Gets or Sets SyncByDefault
        /// </summary>
        [DataMember(Name = "syncByDefault", EmitDefaultValue = false)]
        public bool SyncByDefault { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
