using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// Pageable
    /// </summary>
    [DataContract(Name = "Pageable")]
    public partial class Pageable
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Pageable" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected Pageable() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="Pageable" /> class.
        /// </summary>
        public Pageable(int page = default(int), int size = default(int), List<string> sort = default(List<string>))
        {
            this.Page = page;
            this.Size = size;
            this.Sort = sort;
        }

        /// <summary>
        /// Gets or Sets Page
        /// </summary>
        [DataMember(Name = "page", EmitDefaultValue = false)]
        public int Page { get; set; }

        /// <summary>
        /// Gets or Sets Size
        /// </summary>
        [DataMember(Name = "size", EmitDefaultValue = false)]
        public int Size { get; set; }

        /// <summary>
        /// Gets or Sets Sort
        /// </summary>
        [DataMember(Name = "sort", EmitDefaultValue = false)]
        public List<string> Sort { get; set; }
    }
}
