using System;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;

namespace Alriria.BlackBoxAPI.Client.Client
{
    /// <summary>
    /// Utilities for enums of the model.
    /// </summary>
    public class EnumUtils
    {
        /// <summary>
        /// Gives the name the API uses for an enum value: the EnumMember value of a member with that
        /// value (several spellings of one value share it), else the member's name.
        /// </summary>
        public static string getEnumName<T>(T value)
        {
            if (value == null) return null;
            Type type = Nullable.GetUnderlyingType(value.GetType()) ?? value.GetType();
            if (!type.IsEnum) return value.ToString();

            foreach (var field in type.GetFields(BindingFlags.Public | BindingFlags.Static))
            {
                var enumMember = field.GetCustomAttributes(typeof(EnumMemberAttribute), false)
                    .Cast<EnumMemberAttribute>().FirstOrDefault();
                if (enumMember?.Value != null && field.GetValue(null).Equals(value))
                {
                    return enumMember.Value;
                }
            }
            return Enum.GetName(type, value);
        }
    }
}
