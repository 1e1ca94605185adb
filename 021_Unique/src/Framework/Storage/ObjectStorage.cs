using System;
using ObjectStorageRecord = Unique.Lib.Model.Display.ObjectStorage;

namespace Unique.Framework.Storage
{
    /// <summary>
    /// Server-side object storage: one row of the ObjectStorage table (ObjectKey, ObjectValue) per
    /// key, the value being the object's JSON. The Keys overloads use the member name as the key.
    /// </summary>
    public static class ObjectStorage
    {
        /// <summary>The objects the program keeps in the table.</summary>
        public enum Keys
        {
            SolrMirrors,
            SolrMirrorURLs,
            SolrRecordsNeedingDeltaImport,
            IndexMenuActionView
        }

        /// <summary>Raised after a value was written or removed; sender is what the writer passed.</summary>
        public static event EventHandler ObjectUpdated;

        private class TableStorage : BaseObjectStorage
        {
            public object Sender;

            public override string GetJson(string key)
            {
                var row = ObjectStorageRecord.SingleOrDefault("WHERE ObjectKey = @0", key);
                return row == null ? null : row.ObjectValue;
            }

            public override void SetJson(string key, string json)
            {
                var row = ObjectStorageRecord.SingleOrDefault("WHERE ObjectKey = @0", key);
                if (row == null)
                {
                    row = new ObjectStorageRecord { ObjectKey = key, ObjectValue = json };
                    row.Insert();
                }
                else
                {
                    row.ObjectValue = json;
                    row.Update();
                }
                OnObjectUpdated(Sender);
            }

            public override void Remove(string key)
            {
                ObjectStorageRecord.Delete("WHERE ObjectKey = @0", key);
                OnObjectUpdated(Sender);
            }
        }

        private static void OnObjectUpdated(object sender)
        {
            ObjectUpdated?.Invoke(sender, EventArgs.Empty);
        }

        public static string GetJson(string key) { return new TableStorage().GetJson(key); }
        public static string GetJson(Keys key) { return GetJson(key.ToString()); }

        /// <summary>Writes the JSON under the key; sender is handed to the ObjectUpdated handlers.</summary>
        public static void SetJson(string key, string json, object sender = null) { new TableStorage { Sender = sender }.SetJson(key, json); }
        public static void SetJson(Keys key, string json, object sender = null) { SetJson(key.ToString(), json, sender); }

        public static void Remove(string key, object sender = null) { new TableStorage { Sender = sender }.Remove(key); }
        public static void Remove(Keys key, object sender = null) { Remove(key.ToString(), sender); }

        public static bool TryGetValue<T>(string key, ref T obj) { return new TableStorage().TryGetValue(key, ref obj); }
        public static bool TryGetValue<T>(Keys key, ref T obj) { return TryGetValue(key.ToString(), ref obj); }

        public static T GetOrDefault<T>(string key) where T : new() { return new TableStorage().GetOrDefault<T>(key); }
        public static T GetOrDefault<T>(Keys key) where T : new() { return GetOrDefault<T>(key.ToString()); }

        public static void Set(string key, object obj, object sender = null) { new TableStorage { Sender = sender }.Set(key, obj); }
        public static void Set(Keys key, object obj, object sender = null) { Set(key.ToString(), obj, sender); }
    }
}
