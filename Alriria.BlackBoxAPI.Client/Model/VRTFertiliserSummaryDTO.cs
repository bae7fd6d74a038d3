using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// VRTFertiliserSummaryDTO
    /// </summary>
    [DataContract(Name = "VRTFertiliserSummaryDTO")]
    public partial class VRTFertiliserSummaryDTO
    {
        /// <summary>
        /// Gets or Sets VrtJob
        /// </summary>
        [DataMember(Name = "vrtJob", EmitDefaultValue = false)]
        public JobDTO VrtJob { get; set; }

        /// <summary>
        /// Gets or Sets MinRate
        /// </summary>
        [DataMember(Name = "minRate", EmitDefaultValue = false)]
        public double MinRate { get; set; }

        /// <summary>
        /// Gets or Sets MaxRate
        /// </summary>
        [DataMember(Name = "maxRate", EmitDefaultValue = false)]
        public double MaxRate { get; set; }

        /// <summary>
        /// Gets or Sets AvgRate
        /// </summary>
        [DataMember(Name = "avgRate", EmitDefaultValue = false)]
        public double AvgRate { get; set; }

        /// <summary>
        /// Gets or Sets TotalProduct
        /// </summary>
        [DataMember(Name = "totalProduct", EmitDefaultValue = false)]
        public double TotalProduct { get; set; }

        /// <summary>
        /// Gets or Sets ProjectedYield
        /// </summary>
        [DataMember(Name = "projectedYield", EmitDefaultValue = false)]
        public double ProjectedYield { get; set; }

        /// <summary>
        /// Gets or Sets FertiliserInputProduct
        /// </summary>
        [DataMember(Name = "fertiliserInputProduct", EmitDefaultValue = false)]
        public FertiliserInputProductDTO FertiliserInputProduct { get; set; }

        /// <summary>
        /// Gets or Sets OrganicInputProduct
        /// </summary>
        [DataMember(Name = "organicInputProduct", EmitDefaultValue = false)]
        public OrganicInputProductDTO OrganicInputProduct { get; set; }

        /// <summary>
        /// Gets or Sets OrganicApplicationRate
        /// </summary>
        [DataMember(Name = "organicApplicationRate", EmitDefaultValue = false)]
        public double? OrganicApplicationRate { get; set; }

        /// <summary>
        /// Gets or Sets NutrientRecommendationValue
        /// </summary>
        [DataMember(Name = "nutrientRecommendationValue", EmitDefaultValue = false)]
        public NutrientRecommendationValueDTO NutrientRecommendationValue { get; set; }

        /// <summary>
        /// Gets or Sets Year
        /// </summary>
        [DataMember(Name = "year", EmitDefaultValue = false)]
        public int Year { get; set; }

        /// <summary>
        /// Gets or Sets ObjectType
        /// </summary>
        [DataMember(Name = "objectType", EmitDefaultValue = false)]
        public string ObjectType { get; set; }
    }
}
