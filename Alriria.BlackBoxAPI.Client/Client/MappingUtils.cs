using System;
using System.Dynamic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Alriria.BlackBoxAPI.Client.Model;
using RestSharp;
using RestSharp.Extensions;

namespace Alriria.BlackBoxAPI.Client.Client
{
    public class MappingUtils
    {
        public class RawObjectConverter : JsonConverter
        {
            public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
            {
                serializer.Serialize(writer, value);
            }

            public override object ReadJson(JsonReader reader, Type targetType,
                object existingValue, JsonSerializer serializer)
            {
                if (targetType != typeof(Object))
                    return reader.Value;

                var json = JObject.Load(reader);
                JToken objectType = json.GetValue("objectType");

                if (objectType == null)
                    return null;

                Type type = Type.GetType("Alriria.BlackBoxAPI.Client.Model." + objectType.ToString() + "DTO");

                if (type == null)
                    return null;

                var settings = new JsonSerializerSettings
                {
                    ConstructorHandling = ConstructorHandling.AllowNonPublicDefaultConstructor,
                    Converters = {new RawObjectConverter()}
                };

                return JsonConvert.DeserializeObject(json.ToString(), type, settings);
            }

            public override bool CanConvert(Type objectType)
            {
                return objectType == typeof(Object);
            }
        }
        
        /**
         * Parse JSON string to Object.
         *
         * @param content JSON string
         * @param type Object type
         * @return Object representation of the JSON string
         */
        public static object parseJson(String content, Type type, JsonSerializerSettings serializerSettings)
        {
            // if type is object, then it wasn't know in prior and we will handle it dynamically
            if (type == typeof(Object))
            {
                return handleKnownGenerics(content, type, serializerSettings);
            }

            return JsonConvert.DeserializeObject(content, type, serializerSettings);
        }

        // handle known generic mapping provided by Jackson 
        private static object handleKnownGenerics(String content, Type type, JsonSerializerSettings serializerSettings)
        {
            JToken jsonObjectType = ((JObject) JsonConvert.DeserializeObject(content)).GetValue("objectType");
            if (jsonObjectType == null)
            {
                return null;
            }
            Type resultantType = Type.GetType("Alriria.BlackBoxAPI.Client.Model." + jsonObjectType + "DTO");
            if (resultantType == null)
            {
                return null;
            }

            return JsonConvert.DeserializeObject(content, resultantType, serializerSettings);
        }
        
        
        /// <summary>
        /// Takes in a function so that a method, despite declaring specific return type e.g. FilterTagDTO, can be downcast to the resulting type e.g. StringTagDTO.
        /// 
        /// E.g. of the return of the method declares FilterTagDTO, use this method to get back the subclass DTO which was downcaste to.
        ///
        /// </summary>
        /// <param name="webCall"></param>
        /// <typeparam name="T"></typeparam>
        /// <returns></returns>
        public static object SpecifyType<T>(Func<T> webCall)
        {
            var returnValue = webCall.Invoke();
            
            var jsonObject = JsonConvert.SerializeObject(returnValue, Formatting.Indented);
            
            //This should be the output of ANY enum .ToString()
            var objectType = returnValue.GetType().GetProperty("ObjectType").GetValue(returnValue, null);
                
            var representedType = Type.GetType("Alriria.BlackBoxAPI.Client.Model."+objectType+"DTO");

            return JsonConvert.DeserializeObject(jsonObject, representedType);
        }
    }
}
