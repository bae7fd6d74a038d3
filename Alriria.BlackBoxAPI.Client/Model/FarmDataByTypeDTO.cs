using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FarmDataByTypeDTO
    /// </summary>
    [DataContract(Name = "FarmDataByTypeDTO")]
    public partial class FarmDataByTypeDTO
    {
        /// <summary>
        /// Gets or Sets MapTypesInFarm
        /// </summary>
        [DataMember(Name = "mapTypesInFarm", EmitDefaultValue = false)]
        public List<FarmMapTypeDTO> MapTypesInFarm { get; set; }

        /// <summary>
        /// Gets or Sets JobTypesInFarm
        /// </summary>
        [DataMember(Name = "jobTypesInFarm", EmitDefaultValue = false)]
        public List<FarmJobTypeDTO> JobTypesInFarm { get; set; }
    }
}
