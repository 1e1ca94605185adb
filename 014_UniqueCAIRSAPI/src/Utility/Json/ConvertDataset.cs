/*
 * Converts a DataSet or DataTable to JSON with the custom converters in this namespace, and reads
 * a DataSet back. Each Serialize builds a serializer with the shared settings, adds the matching
 * converter and writes through DoSerialize. Only DeserializeDataSet reads.
 */
using System.IO;
using Newtonsoft.Json;
using System.Data;

namespace Unique.CAIRS.API.Utility.Json
{
    public class ConvertDataset
    {
        public static string Serialize(DataSet ds)
        {
            JsonSerializer serializer = InitJsonSerializer();

            // DataSetConverter writes its tables with DataTableConverter itself, so only this one
            // converter needs registering.
            serializer.Converters.Add(new DataSetConverter());

            return DoSerialize(serializer, ds);
        }

        public static string Serialize(DataTable dt)
        {
            JsonSerializer serializer = InitJsonSerializer();

            serializer.Converters.Add(new DataTableConverter());

            return DoSerialize(serializer, dt);
        }

        public static DataSet DeserializeDataSet(string jsonData)
        {
            DataSet ds = new DataSet();          

            var serializerSettings = new JsonSerializerSettings();

            serializerSettings.Converters.Add(new DataSetConverter());

            // The result comes from DataSetConverter.ReadJson, and tables come back named Table1,
            // Table2 and so on, because the JSON holds no table names.
            ds = JsonConvert.DeserializeObject<DataSet>(jsonData, serializerSettings);

            return ds;
        }

        private static string DoSerialize(JsonSerializer ser, object value)
        {
            using (var sw = new StringWriter())
            {
                using (JsonTextWriter writer = new JsonTextWriter(sw))
                {
                    // JSON requires double quotes around names and strings.
                    writer.QuoteChar = '"';  /* double quotes */
                    ser.Serialize(writer, value);

                    string output = sw.ToString();

                    return output;
                }
            }
        }

        private static JsonSerializer InitJsonSerializer()
        {
            JsonSerializer serializer = new JsonSerializer();

            // These settings act only where this serializer handles object properties itself,
            // because the converters write every column of every row themselves.
            serializer.NullValueHandling = NullValueHandling.Ignore;
            serializer.ObjectCreationHandling = ObjectCreationHandling.Replace;
            serializer.MissingMemberHandling = MissingMemberHandling.Ignore;
            serializer.ReferenceLoopHandling = ReferenceLoopHandling.Ignore;

            return serializer;
        }
    }
}
