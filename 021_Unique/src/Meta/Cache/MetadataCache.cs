using System.Collections.Concurrent;
using Unique.Lib.Model.Display;
using Unique.Meta.DBSchema;
using Unique.Meta.Def;

namespace Unique.Meta.Cache
{
    /// <summary>
    /// The process's metadata held in memory, made on first use. The schema definitions are
    /// read from SystemMetadataMain (category DbSchema, with their custom fields) the first time
    /// they are asked for, unless they were set first (the client sets them from the server).
    /// </summary>
    public partial class MetadataCache
    {
        private static readonly object s_lock = new object();
        private static MetadataCache s_instance;

        private ConcurrentDictionary<string, RootDefinition> m_schemaCache;

        public static MetadataCache Instance
        {
            get
            {
                lock (s_lock)
                {
                    if (s_instance == null)
                        s_instance = new MetadataCache();
                    return s_instance;
                }
            }
        }

        /// <summary>True once the cache has been made in this process.</summary>
        public static bool Exists()
        {
            lock (s_lock)
                return s_instance != null;
        }

        /// <summary>Every schema definition by its key.</summary>
        public ConcurrentDictionary<string, RootDefinition> SchemaCache
        {
            get
            {
                lock (s_lock)
                {
                    if (m_schemaCache == null)
                        m_schemaCache = LoadSchemas();
                    return m_schemaCache;
                }
            }
            set
            {
                lock (s_lock)
                    m_schemaCache = value;
            }
        }

        /// <summary>The schema definition of the key, or null when there is none.</summary>
        public RootDefinition FetchSchemaFromCache(string schemaKey)
        {
            RootDefinition schema;
            SchemaCache.TryGetValue(schemaKey, out schema);
            return schema;
        }

        private static ConcurrentDictionary<string, RootDefinition> LoadSchemas()
        {
            var schemas = new ConcurrentDictionary<string, RootDefinition>();
            foreach (SystemMetadataMain item in CairsSqlServerDB.Record<SystemMetadataMain>.FetchSimple(
                "WHERE MetadataCategory = @0", (byte)SystemMetadataCategory.DbSchema))
            {
                schemas[item.MetadataKey] = RootDefinition.DeserializeJSON(item, true);
            }
            return schemas;
        }
    }
}
