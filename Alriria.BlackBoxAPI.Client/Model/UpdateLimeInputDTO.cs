using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateLimeInputDTO
    /// </summary>
    [DataContract(Name = "UpdateLimeInputDTO")]
    public partial class UpdateLimeInputDTO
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
        /// Initializes a new instance of the <see cref="UpdateLimeInputDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateLimeInputDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateLimeInputDTO" /> class.
        /// </summary>
        public UpdateLimeInputDTO(long id = default(long), InputUnitEnum? inputUnit = default(InputUnitEnum?), double? limeNV = default(double?), string name = default(string), NewNutrientElementsDTO nutrientElements = default(NewNutrientElementsDTO), string notes = default(string), long _version = default(long))
        {
            this.Id = id;
            this.InputUnit = inputUnit;
            this.LimeNV = limeNV;
            this.Name = name;
            this.NutrientElements = nutrientElements;
            this.Notes = notes;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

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

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
