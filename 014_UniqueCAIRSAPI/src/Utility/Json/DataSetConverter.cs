using Newtonsoft.Json;
using System;
using System.Data;

namespace Unique.CAIRS.API.Utility.Json
{
    /// <summary>
    /// Writes the set as {"Tables":[...]} with one entry per table, in order.
    /// </summary>
    public class DataSetConverter : JsonConverter
    {
        public override bool CanConvert(Type valueType)
        {
            return typeof(DataSet).IsAssignableFrom(valueType);
        }

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            DataSet ds = new DataSet();
           
            string text = string.Empty;

            while (true)
            {
                text = reader.ReadAsString();

                if(string.IsNullOrEmpty(text))
                    { break; }
            }
            return ds;

        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            DataSet ds = value as DataSet;

            DataTableConverter dtcConverter = new DataTableConverter();

            writer.WriteStartObject();

            writer.WritePropertyName("Tables");

            writer.WriteStartArray();

            foreach (DataTable dt in ds.Tables)
            {
                // The table converter is called directly, so it does not need to be registered on
                // the serializer.
                dtcConverter.WriteJson(writer, dt, serializer);
            }
            writer.WriteEndArray();

            writer.WriteEndObject();
        }
    }
}
