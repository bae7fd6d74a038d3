/*
 * Holds one size of a field, with a SizeType giving the kind of area; the enum gives eleven names
 * to value 1 and four to value 2, and only FIELD and WORKING carry EnumMember strings.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FieldSizeDTO
    /// </summary>
    [DataContract(Name = "FieldSizeDTO")]
    public partial class FieldSizeDTO
    {
        /// <summary>
        /// Defines SizeType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum SizeTypeEnum
        {
            [EnumMember(Value = "FIELD")]
            FIELD = 1,

            /// <summary>
            /// Each of these names equals FIELD, so ACRES or CALCULATED_GIS set in code reads back
            /// as the same value as FIELD.
            /// </summary>
            BOUNDARY = 1,

            Area = 1,

            FieldArea = 1,

            BoundaryArea = 1,

            CalculatedArea = 1,

            CALCULATED_GIS = 1,

            ACTUAL = 1,

            MAPPEDSIZE = 1,

            Self = 1,

            ACRES = 1,

            [EnumMember(Value = "WORKING")]
            WORKING = 2,

            /// <summary>
            /// WorkArea, WorkingArea and WORKINGBOUNDARY equal WORKING; a new alias for either kind
            /// must reuse 1 or 2.
            /// </summary>
            WorkArea = 2,

            WorkingArea = 2,

            WORKINGBOUNDARY = 2
        }

        /// <summary>
        /// Gets or Sets Size
        /// </summary>
        [DataMember(Name = "size", EmitDefaultValue = false)]
        public double Size { get; set; }

        /// <summary>
        /// Gets or Sets SizeType
        /// </summary>
        [DataMember(Name = "sizeType", EmitDefaultValue = false)]
        public SizeTypeEnum? SizeType { get; set; }
    }
}
