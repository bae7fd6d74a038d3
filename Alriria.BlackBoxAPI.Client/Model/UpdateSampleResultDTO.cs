using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// UpdateSampleResultDTO
    /// </summary>
    [DataContract(Name = "UpdateSampleResultDTO")]
    public partial class UpdateSampleResultDTO
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateSampleResultDTO" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected UpdateSampleResultDTO() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="UpdateSampleResultDTO" /> class.
        /// </summary>
        public UpdateSampleResultDTO(DateTime? creationDate = default(DateTime?), long id = default(long), List<UpdateResultTestItemDTO> resultTestItems = default(List<UpdateResultTestItemDTO>), long _version = default(long))
        {
            this.CreationDate = creationDate;
            this.Id = id;
            this.ResultTestItems = resultTestItems;
            this._Version = _version;
        }

        /// <summary>
        /// Gets or Sets CreationDate
        /// </summary>
        [DataMember(Name = "creationDate", EmitDefaultValue = false)]
        public DateTime? CreationDate { get; set; }

        /// <summary>
        /// Gets or Sets Id
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public long Id { get; set; }

        /// <summary>
        /// Gets or Sets ResultTestItems
        /// </summary>
        [DataMember(Name = "resultTestItems", EmitDefaultValue = false)]
        public List<UpdateResultTestItemDTO> ResultTestItems { get; set; }

        /// <summary>
        /// Gets or Sets _Version
        /// </summary>
        [DataMember(Name = "_version", EmitDefaultValue = false)]
        public long _Version { get; set; }
    }
}
