using System;
using System.Reflection;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Alriria.BlackBoxAPI.Client.Model
{
    /// <summary>
    /// StringEnumConverter for model enums that carry several spellings of one value. Only the first
    /// member of each value has an EnumMember name; a value is written with that name, so every
    /// spelling goes out as the one the API knows. Reading is left to StringEnumConverter.
    /// </summary>
    public class AliasStringEnumConverter : StringEnumConverter
    {
        /// <summary>
        /// Writes the EnumMember name of the first member declared with the value.
        /// </summary>
        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            if (value == null)
            {
                writer.WriteNull();
                return;
            }

            foreach (FieldInfo field in value.GetType().GetFields(BindingFlags.Public | BindingFlags.Static))
            {
                if (!field.GetValue(null).Equals(value)) continue;
                var enumMember = (EnumMemberAttribute)Attribute.GetCustomAttribute(field, typeof(EnumMemberAttribute));
                writer.WriteValue(enumMember?.Value ?? field.Name);
                return;
            }

            base.WriteJson(writer, value, serializer);
        }
    }
}
