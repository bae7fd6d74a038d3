using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// FertiliserInputProductDTO
    /// </summary>
    [DataContract(Name = "FertiliserInputProductDTO")]
    public partial class FertiliserInputProductDTO : InputProductDTOType
    {

    }
}
