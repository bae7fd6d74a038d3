using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// LimeInputProductDTO
    /// </summary>
    [DataContract(Name = "LimeInputProductDTO")]
    public partial class LimeInputProductDTO : InputProductDTOType
    {

    }
}
