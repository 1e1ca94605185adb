using System.IO;
using Newtonsoft.Json;

namespace Unique.Meta.Util
{
    /// <summary>
    /// Writes a metadata storage to a JSON file and reads it back.
    /// </summary>
    public static class FileHelper
    {
        /// <summary>
        /// Writes the storage as JSON, replacing the file if it exists.
        /// </summary>
        public static void Save(MetaJSONStorage storage, string fileName)
        {
            File.WriteAllText(fileName, JsonConvert.SerializeObject(storage));
        }

        public static MetaJSONStorage Load(string fileName)
        {
            return MetaJSONStorage.DeserializeJSON(File.ReadAllText(fileName));
        }
    }
}
