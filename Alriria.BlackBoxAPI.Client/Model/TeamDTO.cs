using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// TeamDTO
    /// </summary>
    [DataContract(Name = "TeamDTO")]
    public partial class TeamDTO : IEquatable<TeamDTO>
    {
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
        /// Returns true if objects are equal
        /// </summary>
        public override bool Equals(object input)
        {
            return this.Equals(input as TeamDTO);
        }

        /// <summary>
        /// Returns true if TeamDTO instances are equal
        /// </summary>
        public bool Equals(TeamDTO other)
        {
            if (other == null) return false;
            return Equals(this.Id, other.Id) &&
                Equals(this.Name, other.Name);
        }

        /// <summary>
        /// Gets the hash code
        /// </summary>
        public override int GetHashCode()
        {
            unchecked
            {
                int hash = 41;
                hash = hash * 59 + this.Id.GetHashCode();
                hash = hash * 59 + (this.Name == null ? 0 : this.Name.GetHashCode());
                return hash;
            }
        }
    }
}
