/*
 * Keeps a per-key table of schema definitions and bumps a key's version number when its definition
 * changes. The table is read from a Versioning/SchemaMetadata.json file found by walking up from
 * the application folder. The constructor loads the file, and CompareAndUpdateVersion adds new
 * keys at version 0 or replaces changed ones with a higher version. SaveVersionDictionary writes
 * the table back, sorted by key, under a Unique.Cairs folder. The static GetCurrentVersion methods
 * read the version string stored in the database instead.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.Model.Display;
using Unique.Meta;
using Unique.Meta.DBSchema;
using Unique.Utilities;

namespace Unique.CAIRS
{
    public class Version
    {

        private static readonly string VERSIONPARTIALPATH = Path.Combine("Versioning", "SchemaMetadata.json");
        private const string UNIQUECAIRS = "Unique.Cairs";
        public string VersionPath { get; set; }

        /// <summary>
        /// Keyed by RootDefinition.Key; the SchemaRenameDeleteList entry is never loaded into it.
        /// </summary>
        public Dictionary<string, RootDefinition> VersionDict { get; set; }

        public Version()
        {
           
            VersionDict = new Dictionary<string, RootDefinition>();
            // Any failure while locating or reading the file is rethrown as a single Exception
            // with the inner message appended.
            try
            {
                GetCurrentSchemaVersions();
            }
            catch (Exception ex)
            {
                throw new Exception(
                    $"Cannot access the Schema Version database.  Please contact Northwind Telecom for more information.\nAdditional Information: {ex.Message}");
            }
        }

       
        /// <summary>
        /// Remembers the version given to each key by this instance, so a key changed more than
        /// once gets the same new number each time instead of climbing further.
        /// </summary>
        private Dictionary<string, int> _alreadyUpdatedTableVersions = new Dictionary<string, int>();

        private void GetCurrentSchemaVersions()
        {
            VersionPath = GetReadOnlyPath(new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory));

            using (var streamReader = new StreamReader(VersionPath))
            {
                var vals = streamReader.ReadToEnd();
                // An empty file leaves the dictionary empty.
                if (!string.IsNullOrEmpty(vals))
                {
                    var meta = JsonConvert.DeserializeObject<List<RootDefinition>>(vals);
                    for (var i = 0; i < meta.Count(); i++)
                    {
                        if (meta[i].Key == "SchemaRenameDeleteList")
                        {
                            continue;
                        }

                        // Indexer assignment lets a later entry with the same key replace an
                        // earlier one instead of throwing.
                        VersionDict[meta[i].Key] = meta[i];
                    }
                }
            }
        }

        /// <summary>
        /// Looks for a Versioning folder, under a bin subfolder if one exists, else directly under
        /// the folder, and moves to the parent until one is found. Example: starting in
        /// app\bin\Debug, with Versioning at app\bin\Versioning, the first try fails, the parent
        /// app\bin matches, and the result is app\bin\Versioning\SchemaMetadata.json. If no match
        /// is found before the root, GetParent yields null and the next call throws.
        /// </summary>
        private static string GetReadOnlyPath(DirectoryInfo baseDirectory)
        {
            var partialDirPath = string.Empty;
            string binPath;
            if (baseDirectory.GetDirectories("bin").Count() > 0)
            {
                partialDirPath = "bin";
                binPath = Path.Combine(baseDirectory.FullName, partialDirPath, "Versioning");
            }
            else
            {
                binPath = Path.Combine(baseDirectory.FullName, "Versioning");
            }

            if (Directory.Exists(binPath))
            {
                return Path.Combine(baseDirectory.FullName, partialDirPath, VERSIONPARTIALPATH);
            }

            var parentDirectory = Directory.GetParent(baseDirectory.FullName);
            return GetReadOnlyPath(parentDirectory);

        }

        /// <summary>
        /// Walks up from the application folder until one contains a Unique.Cairs folder and
        /// returns the SchemaMetadata.json path inside it. This need not be the path held in
        /// VersionPath.
        /// </summary>
        private static string GetWritePathForBuild(DirectoryInfo baseDirectory)
        {
            var binPath = Path.Combine(baseDirectory.FullName, UNIQUECAIRS);

            if (Directory.Exists(binPath))
            {
                var schemaMetaPath = Path.Combine(baseDirectory.FullName, UNIQUECAIRS, VERSIONPARTIALPATH);
                return schemaMetaPath;
            }

            var parentDirectory = Directory.GetParent(baseDirectory.FullName);
            return GetWritePathForBuild(parentDirectory);

        }

        internal void SaveVersionDictionary()
        {
            // Sorting the keys gives the file a stable order regardless of the order in which keys
            // were added.
            var keyListOrdered = VersionDict.Keys.ToList();
            keyListOrdered.Sort();
            var rootDefInsertOrder = new List<RootDefinition>();
            for (var i = 0; i < keyListOrdered.Count(); i++)
            {
                rootDefInsertOrder.Add(VersionDict[keyListOrdered[i]]);
            }
            var path = GetWritePathForBuild(new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory));
            File.WriteAllText(path, JsonConvert.SerializeObject(rootDefInsertOrder));
        }

        /// <summary>
        /// Returns 0 for an unknown key, which is stored as given. Returns null when the stored
        /// definition serializes to exactly newJsonStandard. Otherwise it stores a definition
        /// parsed from newJsonStandard and returns that definition's new version.
        /// </summary>
        internal int? CompareAndUpdateVersion(RootDefinition newVersionItem, string newJsonStandard)
        {
            if (!VersionDict.ContainsKey(newVersionItem.Key))
            {
                VersionDict.Add(newVersionItem.Key, newVersionItem);
                return 0;
            }

            var curVerItem = VersionDict[newVersionItem.Key];

            if (curVerItem.Serialize() != newJsonStandard)
            {
                // The replacement comes from the new JSON, but its version is newVersionItem's
                // version plus one, not the stored item's.
                var curDefinition = RootDefinition.DeserializeJSONStandard(newJsonStandard);
                curDefinition.Version = GetNewVersion(newVersionItem);
                VersionDict[newVersionItem.Key] = curDefinition;
                return curDefinition.Version;
            }

            return null;
        }

        /// <summary>
        /// Example: key Phone arrives at version 3 and changes twice in one run; both calls return
        /// 4, the second from the cache.
        /// </summary>
        private int GetNewVersion(RootDefinition newVersionItem)
        {
            if (_alreadyUpdatedTableVersions.ContainsKey(newVersionItem.Key))
            {
                return _alreadyUpdatedTableVersions[newVersionItem.Key];
            }

            var newVersion = newVersionItem.Version + 1;
            _alreadyUpdatedTableVersions.Add(newVersionItem.Key, newVersion);
            return newVersion;
        }

        /// <summary>
        /// Unknown keys report 0, the same number CompareAndUpdateVersion gives to keys it newly
        /// adds.
        /// </summary>
        internal int GetVersion(string key)
        {
            if (VersionDict.ContainsKey(key))
            {
                return VersionDict[key].Version;
            }
            return 0;
        }

        internal static string FormatJsonStandardWithNewVersion(int version, string jsonStandard)
        {
            // Rewrites every "Version":digits pair in the text, including nested ones; for
            // example, version 5 turns "Version":12 into "Version":5.
            return Regex.Replace(jsonStandard, @"""Version"":\d+", $@"""Version"":{version}");
        }

        /// <summary>
        /// This sets the override connection string to connString for the lookup and restores it
        /// afterwards. A missing Version row returns null.
        /// </summary>
        public static string GetCurrentVersion(string connString)
        {
            var originalConnString = DAOSettings.OverrideConnectionString;
            DAOSettings.OverrideConnectionString = connString;
            try
            {
                // The where 1=1 filter takes the first row the query returns, with no ordering
                // applied.
                var version = CairsSqlServerDB.Record<Unique.Lib.Model.Display.Version>.FirstOrDefault("where 1=1");
                return version?.Version_Number;
            }
            finally
            {
                DAOSettings.OverrideConnectionString = originalConnString;
            }
        }

        /// <summary>
        /// Unlike the overload above, this uses whatever override connection string is currently
        /// set.
        /// </summary>
        public static string GetCurrentVersion()
        {
            var version = CairsSqlServerDB.Record<Unique.Lib.Model.Display.Version>.FirstOrDefault("where 1=1");
            return version?.Version_Number;

        }
    }
}
