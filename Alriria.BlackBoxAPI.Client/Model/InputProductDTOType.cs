using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using JsonSubTypes;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// InputProductDTOType
    /// </summary>
    [DataContract(Name = "InputProductDTOType")]
    [JsonConverter(typeof(JsonSubtypes), "objectType")]
    [JsonSubtypes.KnownSubType(typeof(FertiliserInputProductDTO), "FertiliserInputProduct")]
    [JsonSubtypes.KnownSubType(typeof(LimeInputProductDTO), "LimeInputProduct")]
    [JsonSubtypes.KnownSubType(typeof(OrganicInputProductDTO), "OrganicInputProduct")]
    public partial class InputProductDTOType
    {
        /// <summary>
        /// Defines InputType
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum InputTypeEnum
        {
            [EnumMember(Value = "LIME")]
            Lime = 1,

            [EnumMember(Value = "FERTILISER")]
            Fertiliser = 2,

            FERTILISERENUM = 2,

            [EnumMember(Value = "ORGANIC")]
            Organic = 3
        }

        /// <summary>
        /// Defines InputUnit
        /// </summary>
        [JsonConverter(typeof(AliasStringEnumConverter))]
        public enum InputUnitEnum
        {
            [EnumMember(Value = "T")]
            T = 1,

            [EnumMember(Value = "KG")]
            Kg = 2,

            [EnumMember(Value = "L")]
            L = 3,

            [EnumMember(Value = "M3")]
            M3 = 4,

            Cubic_Metres = 4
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
        /// Gets or Sets InputType
        /// </summary>
        [DataMember(Name = "inputType", EmitDefaultValue = false)]
        public InputTypeEnum? InputType { get; set; }

        /// <summary>
        /// Gets or Sets InputUnit
        /// </summary>
        [DataMember(Name = "inputUnit", EmitDefaultValue = false)]
        public InputUnitEnum? InputUnit { get; set; }

        /// <summary>
        /// Gets or Sets LimeNV
        /// </summary>
        [DataMember(Name = "limeNV", EmitDefaultValue = false)]
        public double? LimeNV { get; set; }

        /// <summary>
        /// Gets or Sets NutrientElements
        /// </summary>
        [DataMember(Name = "nutrientElements", EmitDefaultValue = false)]
        public NutrientElementsDTO NutrientElements { get; set; }

        /// <summary>
        /// Gets or Sets NutrientAvailability
        /// </summary>
        [DataMember(Name = "nutrientAvailability", EmitDefaultValue = false)]
        public NutrientElementsDTO NutrientAvailability { get; set; }

        /// <summary>
        /// Gets or Sets ObjectType
        /// </summary>
        [DataMember(Name = "objectType", EmitDefaultValue = false)]
        public string ObjectType { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
