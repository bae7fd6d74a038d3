using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// AssociatedMapDTO
    /// </summary>
    [DataContract(Name = "AssociatedMapDTO")]
    public partial class AssociatedMapDTO
    {
        /// <summary>
        /// Defines MapType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum MapTypeEnum
        {
            [EnumMember(Value = "FIELD_BOUNDARY")]
            FIELD_BOUNDARY = 1,

            [EnumMember(Value = "ZONE_MAP")]
            ZONE_MAP = 2,

            ZONE = 2,

            [EnumMember(Value = "WORKING_BOUNDARY")]
            WORKING_BOUNDARY = 3,

            [EnumMember(Value = "CONTOUR_MAP")]
            CONTOUR_MAP = 4,

            _4 = 4
        }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets MapType
        /// </summary>
        [DataMember(Name = "mapType", EmitDefaultValue = false)]
        public MapTypeEnum? MapType { get; set; }
    }
}
