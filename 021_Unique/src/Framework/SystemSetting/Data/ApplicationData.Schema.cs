using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using Unique.Meta.DBSchema;

namespace Unique.Framework.SystemSetting.Data
{
    /// <summary>
    /// The schema definitions the client loaded, by schema key, and the lookups over them.
    /// </summary>
    public static partial class ApplicationData
    {
        public static ConcurrentDictionary<string, RootDefinition> MetaSchemaData { get; set; }

        /// <summary>
        /// The schema of the key; throws when the schemas are not loaded or the key has none.
        /// </summary>
        public static RootDefinition GetSchemaItem(string schemaKey)
        {
            if (MetaSchemaData == null)
                throw new ApplicationException("The schema metadata is not loaded.");

            RootDefinition schema;
            if (!MetaSchemaData.TryGetValue(schemaKey, out schema))
                throw new ApplicationException("No schema " + schemaKey + " is loaded.");
            return schema;
        }

        /// <summary>
        /// The loaded schemas that the filter (SchemaFilterOption) lets through: the tables, the
        /// views, or both; ordered by key.
        /// </summary>
        public static List<RootDefinition> GetSchemaList(string filter)
        {
            if (MetaSchemaData == null)
                throw new ApplicationException("The schema metadata is not loaded.");

            IEnumerable<RootDefinition> schemas = MetaSchemaData.Values;
            switch (filter)
            {
                case SchemaFilterOption.TablesOnly:
                    schemas = schemas.Where(schema => schema.Table != null);
                    break;
                case SchemaFilterOption.ViewsOnly:
                    schemas = schemas.Where(schema => schema.View != null);
                    break;
            }
            return schemas.OrderBy(schema => schema.Key).ToList();
        }
    }
}
