/*
 * Writes a DataSet as {"Tables":[{"Rows":[{column:value}]}]} and rebuilds a DataSet from that
 * shape. Writing hands each table to DataTableConverter, which hands each row to DataRowConverter.
 * Reading walks the same nesting with JObject and infers each column's type from the JSON token
 * types.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Data;

namespace Unique.CAIRS.API.Utility.Json
{
    public class DataSetConverter : JsonConverter
    {
        public override bool CanConvert(Type valueType)
        {
            return typeof(DataSet).IsAssignableFrom(valueType);
        }

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            DataSet ds = new DataSet();

            // Reads back the shape WriteJson writes; a column takes the type of its first value.
            JObject set = JObject.Load(reader);
            // A missing Tables or Rows property is read as an empty array, which gives an empty
            // DataSet or table.
            foreach (JObject table in set["Tables"] ?? new JArray())
            {
                DataTable dt = ds.Tables.Add();
                foreach (JObject row in table["Rows"] ?? new JArray())
                {
                    DataRow dr = dt.Rows.Add();
                    foreach (JProperty cell in row.Properties())
                    {
                        // A column first seen in a later row is added at that point, and earlier
                        // rows hold DBNull in it.
                        if (!dt.Columns.Contains(cell.Name))
                            dt.Columns.Add(cell.Name, ColumnType(cell.Value.Type));
                        // A later value that cannot convert to the column's type makes ToObject
                        // throw, for example text in a column created as long.
                        dr[cell.Name] = cell.Value.Type == JTokenType.Null ? DBNull.Value : cell.Value.ToObject(dt.Columns[cell.Name].DataType);
                    }
                }
            }
            // Marks every row as unchanged, so the result has no pending Added rows.
            ds.AcceptChanges();
            return ds;

        }

        private static Type ColumnType(JTokenType type)
        {
            switch (type)
            {
                // A JSON number without a fraction becomes long, so an int column that is written
                // out reads back as long.
                case JTokenType.Integer: return typeof(long);
                case JTokenType.Float: return typeof(double);
                case JTokenType.Boolean: return typeof(bool);
                case JTokenType.Date: return typeof(DateTime);
                default: return typeof(string);
            }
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
                dtcConverter.WriteJson(writer, dt, serializer);
            }
            writer.WriteEndArray();

            writer.WriteEndObject();
        }
    }
}
