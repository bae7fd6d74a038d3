using System;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Client
{
    /// <summary>
    /// Converter for Date
    /// </summary>
    public class OpenAPIDateConverter : IsoDateTimeConverter
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="OpenAPIDateConverter" /> class.
        /// </summary>
        public OpenAPIDateConverter()
        {
            DateTimeFormat = "yyyy-MM-dd";
        }
    }
}
