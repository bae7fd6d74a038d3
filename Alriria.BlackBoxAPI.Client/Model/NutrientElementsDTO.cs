using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NutrientElementsDTO
    /// </summary>
    [DataContract(Name = "NutrientElementsDTO")]
    public partial class NutrientElementsDTO
    {
        /// <summary>
        /// Gets or Sets N
        /// </summary>
        [DataMember(Name = "n", EmitDefaultValue = false)]
        public double? N { get; set; }

        /// <summary>
        /// Gets or Sets P2O5
        /// </summary>
        [DataMember(Name = "p2O5", EmitDefaultValue = false)]
        public double? P2O5 { get; set; }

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
        /// Gets or Sets S03
        /// </summary>
        [DataMember(Name = "s03", EmitDefaultValue = false)]
        public double? S03 { get; set; }

        /// <summary>
        /// Gets or Sets Na2O
        /// </summary>
        [DataMember(Name = "na2O", EmitDefaultValue = false)]
        public double? Na2O { get; set; }

        /// <summary>
        /// Gets or Sets Mn
        /// </summary>
        [DataMember(Name = "mn", EmitDefaultValue = false)]
        public double? Mn { get; set; }

        /// <summary>
        /// Gets or Sets B
        /// </summary>
        [DataMember(Name = "b", EmitDefaultValue = false)]
        public double? B { get; set; }

        /// <summary>
        /// Gets or Sets Zn
        /// </summary>
        [DataMember(Name = "zn", EmitDefaultValue = false)]
        public double? Zn { get; set; }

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
        /// Gets or Sets Ca
        /// </summary>
        [DataMember(Name = "ca", EmitDefaultValue = false)]
        public double? Ca { get; set; }

        /// <summary>
        /// Gets or Sets Se
        /// </summary>
        [DataMember(Name = "se", EmitDefaultValue = false)]
        public double? Se { get; set; }

        /// <summary>
        /// Gets or Sets Mo
        /// </summary>
        [DataMember(Name = "mo", EmitDefaultValue = false)]
        public double? Mo { get; set; }
    }
}
