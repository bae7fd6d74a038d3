using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// OrganicInputProductDTO
    /// </summary>
    [DataContract(Name = "OrganicInputProductDTO")]
    public partial class OrganicInputProductDTO : InputProductDTOType
    {

    }
}
