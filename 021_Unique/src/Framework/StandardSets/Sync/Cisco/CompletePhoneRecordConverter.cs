/*
 * Json.NET converter that only reads CompletePhoneRecord values. It takes the nested
 * RawRPhoneRecord out, deserializes it on its own as an RPhone, removes it, deserializes the rest,
 * and then reattaches the RPhone. Because CanWrite is false, the serializer writes normally and
 * never calls WriteJson.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using Unique.SwitchAPI.Cisco.APIProxy.Version11;
using Unique.SwitchAPI.Cisco.DataTransfer;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    public class CompletePhoneRecordConverter : JsonConverter
    {
        public override bool CanConvert(Type objectType) => objectType == typeof(CompletePhoneRecord);
        public override bool CanWrite
        {
            get
            {
                return false;
            }
        }

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            var jsonObject = JObject.Load(reader);
            RPhone rphone = null;
            // The token's text is checked. When it is empty, no RPhone is built and the property
            // ends up null.
            bool hasRPhoneString = !string.IsNullOrEmpty(jsonObject["RawRPhoneRecord"].ToString());
            if (hasRPhoneString)
            {
                rphone = JsonConvert.DeserializeObject<RPhone>(jsonObject["RawRPhoneRecord"].ToString());
                // The property is removed so that the main deserialization does not try to bind it
                // itself.
                jsonObject.Remove("RawRPhoneRecord");
            }
            // These static JsonConvert calls use default settings, not those of the serializer
            // passed in.
            var completePhoneRecord = JsonConvert.DeserializeObject<CompletePhoneRecord>(jsonObject.ToString());
            completePhoneRecord.RawRPhoneRecord = rphone;
            return completePhoneRecord;
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
        }
    }
}
