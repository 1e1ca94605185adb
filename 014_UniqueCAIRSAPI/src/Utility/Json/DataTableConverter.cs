/*
 * Writes a DataTable as {"Rows":[...]}, with each row written by DataRowConverter. ReadJson throws
 * NotSupportedException, so tables are read only inside DataSetConverter.
 */
using Newtonsoft.Json;
using System;
using System.Data;

namespace Unique.CAIRS.API.Utility.Json
{
    public class DataTableConverter : JsonConverter
    {
        public override bool CanConvert(Type valueType)
        {
            return typeof(DataTable).IsAssignableFrom(valueType);
        }

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            throw new NotSupportedException();

        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {

            DataTable dt = value as DataTable;

            DataRowConverter drcConverter = new DataRowConverter();

            // The table name and column types are not written, so only column names and cell
            // values survive a round trip.
            writer.WriteStartObject();
            writer.WritePropertyName("Rows");

            writer.WriteStartArray();

            // An empty table writes {"Rows":[]}.
            foreach (DataRow row in dt.Rows)
            {
                drcConverter.WriteJson(writer, row, serializer);
            }
            writer.WriteEndArray();
            writer.WriteEndObject();
        }
    }
}
