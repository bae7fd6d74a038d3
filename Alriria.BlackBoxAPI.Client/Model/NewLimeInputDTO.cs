using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewLimeInputDTO
    /// </summary>
    [DataContract(Name = "NewLimeInputDTO")]
    public partial class NewLimeInputDTO
    {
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
        /// Initializes a new instance of the <see cref="NewLimeInputDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewLimeInputDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewLimeInputDTO" /> class.
        /// </summary>
        public NewLimeInputDTO(InputUnitEnum? inputUnit = default(InputUnitEnum?), double? limeNV = default(double?), string name = default(string), NewNutrientElementsDTO nutrientElements = default(NewNutrientElementsDTO), string notes = default(string))
        {
            this.InputUnit = inputUnit;
            this.LimeNV = limeNV;
            this.Name = name;
            this.NutrientElements = nutrientElements;
            this.Notes = notes;
        }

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
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets NutrientElements
        /// </summary>
        [DataMember(Name = "nutrientElements", EmitDefaultValue = false)]
        public NewNutrientElementsDTO NutrientElements { get; set; }

        /// <summary>
        /// Gets or Sets Notes
        /// </summary>
        [DataMember(Name = "notes", EmitDefaultValue = false)]
        public string Notes { get; set; }
    }
}
