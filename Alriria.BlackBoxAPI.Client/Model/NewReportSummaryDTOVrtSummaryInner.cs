using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// NewReportSummaryDTOVrtSummaryInner
    /// </summary>
    [DataContract(Name = "NewReportSummaryDTOVrtSummaryInner")]
    public partial class NewReportSummaryDTOVrtSummaryInner
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="NewReportSummaryDTOVrtSummaryInner" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected NewReportSummaryDTOVrtSummaryInner() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewReportSummaryDTOVrtSummaryInner" /> class.
        /// </summary>
        public NewReportSummaryDTOVrtSummaryInner(double avgRate = default(double), long fertiliserInputProductId = default(long), long limeTemplateId = default(long), string objectType = default(string), double maxRate = default(double), double minRate = default(double), long nutrientRecommendationValueId = default(long), double organicApplicationRate = default(double), long organicInputProductId = default(long), double projectedYield = default(double), double totalProduct = default(double), long vrtJobId = default(long), int year = default(int))
        {
            this.AvgRate = avgRate;
            this.FertiliserInputProductId = fertiliserInputProductId;
            this.LimeTemplateId = limeTemplateId;
            this.ObjectType = objectType;
            this.MaxRate = maxRate;
            this.MinRate = minRate;
            this.NutrientRecommendationValueId = nutrientRecommendationValueId;
            this.OrganicApplicationRate = organicApplicationRate;
            this.OrganicInputProductId = organicInputProductId;
            this.ProjectedYield = projectedYield;
            this.TotalProduct = totalProduct;
            this.VrtJobId = vrtJobId;
            this.Year = year;
        }

        /// <summary>
        /// Gets or Sets AvgRate
        /// </summary>
        [DataMember(Name = "avgRate", EmitDefaultValue = false)]
        public double AvgRate { get; set; }

        /// <summary>
        /// Gets or Sets FertiliserInputProductId
        /// </summary>
        [DataMember(Name = "fertiliserInputProductId", EmitDefaultValue = false)]
        public long FertiliserInputProductId { get; set; }

        /// <summary>
        /// Gets or Sets LimeTemplateId
        /// </summary>
        [DataMember(Name = "limeTemplateId", EmitDefaultValue = false)]
        public long LimeTemplateId { get; set; }

        /// <summary>
        /// Gets or Sets ObjectType
        /// </summary>
        [DataMember(Name = "objectType", EmitDefaultValue = false)]
        public string ObjectType { get; set; }

        /// <summary>
        /// Gets or Sets MaxRate
        /// </summary>
        [DataMember(Name = "maxRate", EmitDefaultValue = false)]
        public double MaxRate { get; set; }

        /// <summary>
        /// Gets or Sets MinRate
        /// </summary>
        [DataMember(Name = "minRate", EmitDefaultValue = false)]
        public double MinRate { get; set; }

        /// <summary>
        /// Gets or Sets NutrientRecommendationValueId
        /// </summary>
        [DataMember(Name = "nutrientRecommendationValueId", EmitDefaultValue = false)]
        public long NutrientRecommendationValueId { get; set; }

        /// <summary>
        /// Gets or Sets OrganicApplicationRate
        /// </summary>
        [DataMember(Name = "organicApplicationRate", EmitDefaultValue = false)]
        public double OrganicApplicationRate { get; set; }

        /// <summary>
        /// Gets or Sets OrganicInputProductId
        /// </summary>
        [DataMember(Name = "organicInputProductId", EmitDefaultValue = false)]
        public long OrganicInputProductId { get; set; }

        /// <summary>
        /// Gets or Sets ProjectedYield
        /// </summary>
        [DataMember(Name = "projectedYield", EmitDefaultValue = false)]
        public double ProjectedYield { get; set; }

        /// <summary>
        /// Gets or Sets TotalProduct
        /// </summary>
        [DataMember(Name = "totalProduct", EmitDefaultValue = false)]
        public double TotalProduct { get; set; }

        /// <summary>
        /// Gets or Sets VrtJobId
        /// </summary>
        [DataMember(Name = "vrtJobId", EmitDefaultValue = false)]
        public long VrtJobId { get; set; }

        /// <summary>
        /// Gets or Sets Year
        /// </summary>
        [DataMember(Name = "year", EmitDefaultValue = false)]
        public int Year { get; set; }
    }
}
