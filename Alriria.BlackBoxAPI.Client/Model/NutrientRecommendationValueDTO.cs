using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NutrientRecommendationValueDTO
    /// </summary>
    [DataContract(Name = "NutrientRecommendationValueDTO")]
    public partial class NutrientRecommendationValueDTO
    {
        /// <summary>
        /// Defines NutrientCalculationType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum NutrientCalculationTypeEnum
        {
            [EnumMember(Value = "FERTILISER")]
            FERTILISER = 1,

            [EnumMember(Value = "ORGANIC")]
            ORGANIC = 2
        }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets CropName
        /// </summary>
        [DataMember(Name = "cropName", EmitDefaultValue = false)]
        public string CropName { get; set; }

        /// <summary>
        /// Gets or Sets CropDescription1
        /// </summary>
        [DataMember(Name = "cropDescription1", EmitDefaultValue = false)]
        public string CropDescription1 { get; set; }

        /// <summary>
        /// Gets or Sets CropDescription2
        /// </summary>
        [DataMember(Name = "cropDescription2", EmitDefaultValue = false)]
        public string CropDescription2 { get; set; }

        /// <summary>
        /// Gets or Sets CropResidueManagement
        /// </summary>
        [DataMember(Name = "cropResidueManagement", EmitDefaultValue = false)]
        public string CropResidueManagement { get; set; }

        /// <summary>
        /// Gets or Sets TargetMarket
        /// </summary>
        [DataMember(Name = "targetMarket", EmitDefaultValue = false)]
        public string TargetMarket { get; set; }

        /// <summary>
        /// Gets or Sets Yield
        /// </summary>
        [DataMember(Name = "yield", EmitDefaultValue = false)]
        public double? Yield { get; set; }

        /// <summary>
        /// Gets or Sets P0
        /// </summary>
        [DataMember(Name = "p0", EmitDefaultValue = false)]
        public double? P0 { get; set; }

        /// <summary>
        /// Gets or Sets PMinus1
        /// </summary>
        [DataMember(Name = "pMinus1", EmitDefaultValue = false)]
        public double? PMinus1 { get; set; }

        /// <summary>
        /// Gets or Sets PPlus1
        /// </summary>
        [DataMember(Name = "pPlus1", EmitDefaultValue = false)]
        public double? PPlus1 { get; set; }

        /// <summary>
        /// Gets or Sets PMinus2
        /// </summary>
        [DataMember(Name = "pMinus2", EmitDefaultValue = false)]
        public double? PMinus2 { get; set; }

        /// <summary>
        /// Gets or Sets PPlus2
        /// </summary>
        [DataMember(Name = "pPlus2", EmitDefaultValue = false)]
        public double? PPlus2 { get; set; }

        /// <summary>
        /// Gets or Sets PMinus3
        /// </summary>
        [DataMember(Name = "pMinus3", EmitDefaultValue = false)]
        public double? PMinus3 { get; set; }

        /// <summary>
        /// Gets or Sets PPlus3
        /// </summary>
        [DataMember(Name = "pPlus3", EmitDefaultValue = false)]
        public double? PPlus3 { get; set; }

        /// <summary>
        /// Gets or Sets PMinus4
        /// </summary>
        [DataMember(Name = "pMinus4", EmitDefaultValue = false)]
        public double? PMinus4 { get; set; }

        /// <summary>
        /// Gets or Sets PPlus4
        /// </summary>
        [DataMember(Name = "pPlus4", EmitDefaultValue = false)]
        public double? PPlus4 { get; set; }

        /// <summary>
        /// Gets or Sets PMinus5
        /// </summary>
        [DataMember(Name = "pMinus5", EmitDefaultValue = false)]
        public double? PMinus5 { get; set; }

        /// <summary>
        /// Gets or Sets PPlus5
        /// </summary>
        [DataMember(Name = "pPlus5", EmitDefaultValue = false)]
        public double? PPlus5 { get; set; }

        /// <summary>
        /// Gets or Sets K0
        /// </summary>
        [DataMember(Name = "k0", EmitDefaultValue = false)]
        public double? K0 { get; set; }

        /// <summary>
        /// Gets or Sets KMinus1
        /// </summary>
        [DataMember(Name = "kMinus1", EmitDefaultValue = false)]
        public double? KMinus1 { get; set; }

        /// <summary>
        /// Gets or Sets KPlus1
        /// </summary>
        [DataMember(Name = "kPlus1", EmitDefaultValue = false)]
        public double? KPlus1 { get; set; }

        /// <summary>
        /// Gets or Sets KMinus2
        /// </summary>
        [DataMember(Name = "kMinus2", EmitDefaultValue = false)]
        public double? KMinus2 { get; set; }

        /// <summary>
        /// Gets or Sets KPlus2
        /// </summary>
        [DataMember(Name = "kPlus2", EmitDefaultValue = false)]
        public double? KPlus2 { get; set; }

        /// <summary>
        /// Gets or Sets KMinus3
        /// </summary>
        [DataMember(Name = "kMinus3", EmitDefaultValue = false)]
        public double? KMinus3 { get; set; }

        /// <summary>
        /// Gets or Sets KPlus3
        /// </summary>
        [DataMember(Name = "kPlus3", EmitDefaultValue = false)]
        public double? KPlus3 { get; set; }

        /// <summary>
        /// Gets or Sets KMinus4
        /// </summary>
        [DataMember(Name = "kMinus4", EmitDefaultValue = false)]
        public double? KMinus4 { get; set; }

        /// <summary>
        /// Gets or Sets KPlus4
        /// </summary>
        [DataMember(Name = "kPlus4", EmitDefaultValue = false)]
        public double? KPlus4 { get; set; }

        /// <summary>
        /// Gets or Sets KMinus5
        /// </summary>
        [DataMember(Name = "kMinus5", EmitDefaultValue = false)]
        public double? KMinus5 { get; set; }

        /// <summary>
        /// Gets or Sets KPlus5
        /// </summary>
        [DataMember(Name = "kPlus5", EmitDefaultValue = false)]
        public double? KPlus5 { get; set; }

        /// <summary>
        /// Gets or Sets Mg0
        /// </summary>
        [DataMember(Name = "mg0", EmitDefaultValue = false)]
        public double? Mg0 { get; set; }

        /// <summary>
        /// Gets or Sets MgMinus1
        /// </summary>
        [DataMember(Name = "mgMinus1", EmitDefaultValue = false)]
        public double? MgMinus1 { get; set; }

        /// <summary>
        /// Gets or Sets MgMinus2
        /// </summary>
        [DataMember(Name = "mgMinus2", EmitDefaultValue = false)]
        public double? MgMinus2 { get; set; }

        /// <summary>
        /// Gets or Sets MgMinus3
        /// </summary>
        [DataMember(Name = "mgMinus3", EmitDefaultValue = false)]
        public double? MgMinus3 { get; set; }

        /// <summary>
        /// Gets or Sets MgPlus1
        /// </summary>
        [DataMember(Name = "mgPlus1", EmitDefaultValue = false)]
        public double? MgPlus1 { get; set; }

        /// <summary>
        /// Gets or Sets MgPlus2
        /// </summary>
        [DataMember(Name = "mgPlus2", EmitDefaultValue = false)]
        public double? MgPlus2 { get; set; }

        /// <summary>
        /// Gets or Sets MgPlus3
        /// </summary>
        [DataMember(Name = "mgPlus3", EmitDefaultValue = false)]
        public double? MgPlus3 { get; set; }

        /// <summary>
        /// Gets or Sets MgPlus4
        /// </summary>
        [DataMember(Name = "mgPlus4", EmitDefaultValue = false)]
        public double? MgPlus4 { get; set; }

        /// <summary>
        /// Gets or Sets MgPlus5
        /// </summary>
        [DataMember(Name = "mgPlus5", EmitDefaultValue = false)]
        public double? MgPlus5 { get; set; }

        /// <summary>
        /// Gets or Sets OfftakeP
        /// </summary>
        [DataMember(Name = "offtakeP", EmitDefaultValue = false)]
        public double? OfftakeP { get; set; }

        /// <summary>
        /// Gets or Sets OfftakeK
        /// </summary>
        [DataMember(Name = "offtakeK", EmitDefaultValue = false)]
        public double? OfftakeK { get; set; }

        /// <summary>
        /// Gets or Sets NutrientCalculationType
        /// </summary>
        [DataMember(Name = "nutrientCalculationType", EmitDefaultValue = false)]
        public NutrientCalculationTypeEnum? NutrientCalculationType { get; set; }
    }
}
