using Newtonsoft.Json;

namespace Unique.Framework.Storage
{
    /// <summary>
    /// Key/value storage of objects as JSON. A derived class says where the JSON is kept (the
    /// ObjectStorage table on the server, or a round trip to it from the client); this class turns
    /// it into objects and back.
    /// </summary>
    public abstract class BaseObjectStorage
    {
        /// <summary>The JSON stored under the key, or null when nothing is.</summary>
        public abstract string GetJson(string key);

        /// <summary>Stores the JSON under the key, replacing what was there.</summary>
        public abstract void SetJson(string key, string json);

        /// <summary>Removes what is stored under the key.</summary>
        public abstract void Remove(string key);

        /// <summary>
        /// The object stored under the key; False (and obj unchanged) when nothing is stored.
        /// </summary>
        public bool TryGetValue<T>(string key, ref T obj)
        {
            string json = GetJson(key);
            if (string.IsNullOrEmpty(json))
                return false;
            obj = JsonConvert.DeserializeObject<T>(json);
            return true;
        }

        /// <summary>The object stored under the key, or a new T when nothing is stored.</summary>
        public T GetOrDefault<T>(string key) where T : new()
        {
            T obj = default(T);
            if (TryGetValue(key, ref obj) && obj != null)
                return obj;
            return new T();
        }

        /// <summary>Stores the object as JSON under the key.</summary>
        public void Set(string key, object obj)
        {
            SetJson(key, JsonConvert.SerializeObject(obj));
        }
    }
}
