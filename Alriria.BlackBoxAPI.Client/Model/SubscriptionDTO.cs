using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// SubscriptionDTO
    /// </summary>
    [DataContract(Name = "SubscriptionDTO")]
    public partial class SubscriptionDTO
    {
        /// <summary>
        /// Gets or Sets HasExpired
        /// </summary>
        [DataMember(Name = "hasExpired", EmitDefaultValue = false)]
        public bool HasExpired { get; set; }

        /// <summary>
        /// Gets or Sets Enterprise
        /// </summary>
        [DataMember(Name = "enterprise", EmitDefaultValue = false)]
        public bool Enterprise { get; set; }

        /// <summary>
        /// Gets or Sets Modules
        /// </summary>
        [DataMember(Name = "modules", EmitDefaultValue = false)]
        public List<ModuleDTO> Modules { get; set; }

        /// <summary>
        /// Gets or Sets TotalFieldAreaInAccount
        /// </summary>
        [DataMember(Name = "totalFieldAreaInAccount", EmitDefaultValue = false)]
        public double TotalFieldAreaInAccount { get; set; }

        /// <summary>
        /// Gets or Sets FarmArea
        /// </summary>
        [DataMember(Name = "farmArea", EmitDefaultValue = false)]
        public double FarmArea { get; set; }

        /// <summary>
        /// Gets or Sets TotalFarmsInAccount
        /// </summary>
        [DataMember(Name = "totalFarmsInAccount", EmitDefaultValue = false)]
        public int TotalFarmsInAccount { get; set; }

        /// <summary>
        /// Gets or Sets Farms
        /// </summary>
        [DataMember(Name = "farms", EmitDefaultValue = false)]
        public int Farms { get; set; }
    }
}
