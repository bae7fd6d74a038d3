using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewNutrientElementsDTO
    /// </summary>
    [DataContract(Name = "NewNutrientElementsDTO")]
    public partial class NewNutrientElementsDTO
    {
        /// <summary>
        /// Defines ValueUnit
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ValueUnitEnum
        {
            [EnumMember(Value = "PERCENT")]
            Percent = 1,

            [EnumMember(Value = "KG_PER_1000_T")]
            Kgper1000T = 2,

            [EnumMember(Value = "KG_PER_1000_LITRES")]
            kgPare1000Litres = 3,

            [EnumMember(Value = "KG_PER_IMPERIAL_GALLON")]
            KgPerImperialGallon = 4
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewNutrientElementsDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewNutrientElementsDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewNutrientElementsDTO" /> class.
        /// </summary>
        public NewNutrientElementsDTO(double? b = default(double?), double? ca = default(double?), double? cu = default(double?), double? fe = default(double?), double? k2O = default(double?), double? mg = default(double?), double? mn = default(double?), double? mo = default(double?), double? n = default(double?), double? na2O = default(double?), double? p2O5 = default(double?), double? s03 = default(double?), double? se = default(double?), ValueUnitEnum? valueUnit = default(ValueUnitEnum?), double? zn = default(double?))
        {
            this.B = b;
            this.Ca = ca;
            this.Cu = cu;
            this.Fe = fe;
            this.K2O = k2O;
            this.Mg = mg;
            this.Mn = mn;
            this.Mo = mo;
            this.N = n;
            this.Na2O = na2O;
            this.P2O5 = p2O5;
            this.S03 = s03;
            this.Se = se;
            this.ValueUnit = valueUnit;
            this.Zn = zn;
        }

        /// <summary>
        /// Gets or Sets B
        /// </summary>
        [DataMember(Name = "b", EmitDefaultValue = false)]
        public double? B { get; set; }

        /// <summary>
        /// Gets or Sets Ca
        /// </summary>
        [DataMember(Name = "ca", EmitDefaultValue = false)]
        public double? Ca { get; set; }

        /// <summary>
        /// Gets or Sets Cu
        /// </summary>
        [DataMember(Name = "cu", EmitDefaultValue = false)]
        public double? Cu { get; set; }

        /// <summary>
        /// Gets or Sets Fe
        /// </summary>
        [DataMember(Name = "fe", EmitDefaultValue = false)]
        public double? Fe { get; set; }

        /// <summary>
        /// Gets or Sets K2O
        /// </summary>
        [DataMember(Name = "k2O", EmitDefaultValue = false)]
        public double? K2O { get; set; }

        /// <summary>
        /// Gets or Sets Mg
        /// </summary>
        [DataMember(Name = "mg", EmitDefaultValue = false)]
        public double? Mg { get; set; }

        /// <summary>
        /// Gets or Sets Mn
        /// </summary>
        [DataMember(Name = "mn", EmitDefaultValue = false)]
        public double? Mn { get; set; }

        /// <summary>
        /// Gets or Sets Mo
        /// </summary>
        [DataMember(Name = "mo", EmitDefaultValue = false)]
        public double? Mo { get; set; }

        /// <summary>
        /// Gets or Sets N
        /// </summary>
        [DataMember(Name = "n", EmitDefaultValue = false)]
        public double? N { get; set; }

        /// <summary>
        /// Gets or Sets Na2O
        /// </summary>
        [DataMember(Name = "na2O", EmitDefaultValue = false)]
        public double? Na2O { get; set; }

        /// <summary>
        /// Gets or Sets P2O5
        /// </summary>
        [DataMember(Name = "p2O5", EmitDefaultValue = false)]
        public double? P2O5 { get; set; }

        /// <summary>
        /// Gets or Sets S03
        /// </summary>
        [DataMember(Name = "s03", EmitDefaultValue = false)]
        public double? S03 { get; set; }

        /// <summary>
        /// Gets or Sets Se
        /// </summary>
        [DataMember(Name = "se", EmitDefaultValue = false)]
        public double? Se { get; set; }

        /// <summary>
        /// Gets or Sets ValueUnit
        /// </summary>
        [DataMember(Name = "valueUnit", EmitDefaultValue = false)]
        public ValueUnitEnum? ValueUnit { get; set; }

        /// <summary>
        /// Gets or Sets Zn
        /// </summary>
        [DataMember(Name = "zn", EmitDefaultValue = false)]
        public double? Zn { get; set; }
    }
}
