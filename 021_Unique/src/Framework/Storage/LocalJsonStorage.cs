using System;
using System.IO;
using Newtonsoft.Json;
using Unique.Framework.SystemSetting;
using Unique.Framework.SystemSetting.Data;

namespace Unique.Framework.Storage
{
    /// <summary>
    /// Keeps one object per file as JSON in the user's personal settings folder: the bin folder of
    /// the "Alternate User File Location" setting when that folder exists, else Documents\Cairs.net.
    /// </summary>
    public static class LocalJsonStorage
    {
        private static readonly JsonSerializerSettings m_settings = new JsonSerializerSettings
        {
            // The stored models may keep their default constructor private.
            ConstructorHandling = ConstructorHandling.AllowNonPublicDefaultConstructor
        };

        public static string GetFilePath(string fileName)
        {
            string folder = null;
            if (ApplicationData.Settings != null)
            {
                string alternate = LoadStandard.GetString("Alternate User File Location");
                if (!string.IsNullOrEmpty(alternate) && Directory.Exists(alternate))
                    folder = Path.Combine(alternate, "bin");
            }
            if (folder == null)
                folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Cairs.net");
            Directory.CreateDirectory(folder);
            return Path.Combine(folder, fileName);
        }

        /// <summary>
        /// The stored object, or default when the file does not exist; jsonData receives the text
        /// read. A file that cannot be read or parsed throws.
        /// </summary>
        public static T GetObject<T>(string fileName, ref string jsonData)
        {
            string path = GetFilePath(fileName);
            if (!File.Exists(path)) return default(T);
            jsonData = File.ReadAllText(path);
            return JsonConvert.DeserializeObject<T>(jsonData, m_settings);
        }

        /// <summary>
        /// The stored object, or default when none is stored or it cannot be read.
        /// </summary>
        public static T GetObject<T>(string fileName)
        {
            try
            {
                string jsonData = null;
                return GetObject<T>(fileName, ref jsonData);
            }
            catch (Exception)
            {
                return default(T);
            }
        }

        /// <summary>
        /// The stored object, or a new one when none is stored or it cannot be read.
        /// </summary>
        public static T GetObjectOrDefault<T>(string fileName) where T : new()
        {
            try
            {
                string jsonData = null;
                T result = GetObject<T>(fileName, ref jsonData);
                if (result != null) return result;
            }
            catch (Exception)
            {
                // An unreadable file gives the defaults, as a missing one does.
            }
            return new T();
        }

        /// <summary>
        /// Writes the object unless its JSON equals prevJsonData, which then receives the JSON
        /// written. Returns False when the file could not be written.
        /// </summary>
        public static bool TrySaveObject<T>(string fileName, T obj, ref string prevJsonData)
        {
            try
            {
                string json = JsonConvert.SerializeObject(obj, Formatting.Indented, m_settings);
                if (json == prevJsonData) return true;
                File.WriteAllText(GetFilePath(fileName), json);
                prevJsonData = json;
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Writes the object with the given serializer settings (e.g. references kept); a write
        /// failure returns False, or is thrown when throwOnError.
        /// </summary>
        public static bool TrySaveObject<T>(string fileName, T obj, bool throwOnError, JsonSerializerSettings settings)
        {
            try
            {
                var useSettings = settings ?? new JsonSerializerSettings();
                useSettings.ConstructorHandling = m_settings.ConstructorHandling;
                File.WriteAllText(GetFilePath(fileName), JsonConvert.SerializeObject(obj, Formatting.Indented, useSettings));
                return true;
            }
            catch (Exception)
            {
                if (throwOnError) throw;
                return false;
            }
        }

        /// <summary>
        /// Writes the object; a write failure returns False, or is thrown when throwOnError.
        /// </summary>
        public static bool TrySaveObject<T>(string fileName, T obj, bool throwOnError = false)
        {
            try
            {
                File.WriteAllText(GetFilePath(fileName), JsonConvert.SerializeObject(obj, Formatting.Indented, m_settings));
                return true;
            }
            catch (Exception)
            {
                if (throwOnError) throw;
                return false;
            }
        }
    }
}
