/*
 * Describes a test item: identifiers and text, a nullable category and unit, and the modules it
 * requires. Both enums are read and written through AliasStringEnumConverter. Several members are
 * extra names for an existing value rather than new values.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// TestItemDTO
    /// </summary>
    [DataContract(Name = "TestItemDTO")]
    public partial class TestItemDTO
    {
        /// <summary>
        /// Defines Category
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum CategoryEnum
        {
            /// <summary>
            /// Values start at 1, so default(CategoryEnum) is 0 and matches no named member; a null
            /// Category means no category was set.
            /// </summary>
            [EnumMember(Value = "SOIL")]
            SOIL = 1,

            [EnumMember(Value = "PCN")]
            PCN = 2,

            /// <summary>
            /// NEMATODE and Cyst have no EnumMember value and reuse 2, so CategoryEnum.Cyst ==
            /// CategoryEnum.PCN is true and a switch cannot list more than one of the three.
            /// </summary>
            NEMATODE = 2,

            Cyst = 2,

            [EnumMember(Value = "ISOXML")]
            ISOXML = 3
        }

        /// <summary>
        /// Defines Unit
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum UnitEnum
        {
            [EnumMember(Value = "PH")]
            PH = 1,

            /// <summary>
            /// Each ValueN alias equals the unit above it, for example Value1 and PH are both 1, so
            /// comparisons treat them alike and Enum.ToString for 1 may return either name.
            /// </summary>
            Value1 = 1,

            [EnumMember(Value = "PPM")]
            PPM = 2,

            Value2 = 2,

            [EnumMember(Value = "TON")]
            TON = 3,

            Value3 = 3,

            [EnumMember(Value = "PERCENT")]
            PERCENT = 4,

            Value4 = 4,

            [EnumMember(Value = "CMO")]
            CMO = 5,

            Value5 = 5,

            [EnumMember(Value = "FRACTION")]
            FRACTION = 6,

            Value6 = 6,

            [EnumMember(Value = "CEC20CMO5001")]
            CEC20CMO5001 = 7,

            Value7 = 7,

            [EnumMember(Value = "NONE")]
            NONE = 8,

            Value8 = 8,

            /// <summary>
            /// The last unit, 9, has no ValueN alias, unlike units 1 to 8.
            /// </summary>
            [EnumMember(Value = "GJOVER8ABASE20CMO300")]
            GJOVER8ABASE20CMO300 = 9
        }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets Element
        /// </summary>
        [DataMember(Name = "element", EmitDefaultValue = false)]
        public string Element { get; set; }

        /// <summary>
        /// Gets or Sets Description
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Gets or Sets Category
        /// </summary>
        [DataMember(Name = "category", EmitDefaultValue = false)]
        public CategoryEnum? Category { get; set; }

        /// <summary>
        /// Gets or Sets Unit
        /// </summary>
        [DataMember(Name = "unit", EmitDefaultValue = false)]
        public UnitEnum? Unit { get; set; }

        /// <summary>
        /// Gets or Sets RequiredModules
        /// </summary>
        [DataMember(Name = "requiredModules", EmitDefaultValue = false)]
        public List<ModuleDTO> RequiredModules { get; set; }
    }
}
