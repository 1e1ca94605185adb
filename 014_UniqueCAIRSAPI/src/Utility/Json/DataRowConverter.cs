/*
 * Writes one DataRow as a JSON object with one property per column, in column order; reading it
 * back is not supported.
 */
using Newtonsoft.Json;
using System;
using System.Data;

namespace Unique.CAIRS.API.Utility.Json
{
    public class DataRowConverter : JsonConverter
    {
        public override bool CanConvert(Type valueType)
        {
            return typeof(DataRow).IsAssignableFrom(valueType);
        }

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            throw new NotSupportedException();
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            DataRow row = value as DataRow;
            // Cell values go through a fresh default serializer, so the settings on the passed-in
            // serializer do not apply to them.
            JsonSerializer propSerializer = new JsonSerializer();

            writer.WriteStartObject();

            foreach (DataColumn column in row.Table.Columns)
            {
                // Column names become property names unchanged, and DataSetConverter.ReadJson
                // turns them back into columns.
                writer.WritePropertyName(column.ColumnName);
                propSerializer.Serialize(writer, row[column]);
            }

            writer.WriteEndObject();
        }
    }
}
