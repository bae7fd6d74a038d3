using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// CustomerShareAttributesWithFarmsDTO
    /// </summary>
    [DataContract(Name = "CustomerShareAttributesWithFarmsDTO")]
    public partial class CustomerShareAttributesWithFarmsDTO : CustomerShareAttributesDTO
    {

    }
}
