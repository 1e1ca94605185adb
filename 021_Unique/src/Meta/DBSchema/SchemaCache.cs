/*
 * Keeps per-instance dictionaries of schemas and translations fetched from MetadataCache, and uses
 * the schemas loaded so far to build report SQL. GetSchema and GetTranslation fill the
 * dictionaries on first request. GetReportPrimaryKeys, AddJoinsForSchema, AddDeleteRefSearch and
 * TableIsNotInReport read only what GetSchema has already stored, so their results depend on which
 * keys were requested before. AddJoinsForSchema and AddDeleteRefSearch must see the same
 * dictionary contents for the driN aliases in the search to match the joins.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.Model;
using Unique.Meta.Cache;
using Unique.Meta.Def;
using Unique.Utilities.Search;
using Unique.Lib.NPoco;

namespace Unique.Meta.DBSchema
{
    public class SchemaCache
    {
        private Dictionary<string, RootDefinition> m_dictSchema;
        private Dictionary<string, FieldTranslation> m_dictTranslation;

        public SchemaCache()
        {
            m_dictSchema = new Dictionary<string, RootDefinition>();
            m_dictTranslation = new Dictionary<string, FieldTranslation>();
        }

        /// <summary>
        /// The first request for a key fetches and stores the result. A null result is not stored,
        /// so a later call fetches again.
        /// </summary>
        public RootDefinition GetSchema(string key)
        {
            if (!m_dictSchema.TryGetValue(key, out RootDefinition rootDef))
            {
                rootDef = MetadataCache.Instance.FetchSchemaFromCache(key);
                if (rootDef != null)
                    m_dictSchema.Add(key, rootDef);
            }

            return rootDef;
        }

        public FieldTranslation GetTranslation(string key)
        {
            if (!m_dictTranslation.TryGetValue(key, out FieldTranslation fieldTranslation))
            {
                fieldTranslation = MetadataCache.Instance.FetchTranslationByKey(key);
                // Unlike GetSchema, this stores a null result too, so a missing translation is
                // looked up once and afterwards returned as null from the dictionary.
                m_dictTranslation.Add(key, fieldTranslation);
            }

            return fieldTranslation;
        }

        public Dictionary<string, string> GetReportPrimaryKeys()
        {
            Dictionary<string, string> _primaryKeys = new Dictionary<string, string>();

            foreach (var kvp in m_dictSchema)
            {
                //Only add Tables to primary key caches - some entities do not have tables
                if (kvp.Value.Table != null)
                {
                    // For a table, the lookup key gives the primary key field. Example: a key
                    // field list ["ID"] maps "Orders" to "ID".
                    List<IndexField> fieldList = kvp.Value.GetLookupKey().FieldList;
                    if (fieldList.Count > 1)
                    {
                        //Keys made of more than one field are not added
                        continue;
                    }

                    _primaryKeys.Add(kvp.Key, fieldList[0].FieldName);
                }
                else
                {
                    // Entities without a table use a field named exactly "GUID" if they have one;
                    // otherwise they get no entry.
                    foreach (FieldDefinition fieldDef in kvp.Value.FieldList)
                    {
                        if (fieldDef.Name.Equals("GUID"))
                        {
                            _primaryKeys.Add(kvp.Key, fieldDef.Name);
                            break;
                        }
                    }
                }
            }

            return _primaryKeys;
        }

        public void AddJoinsForSchema(ICommandBuilder sqlBuilder)
        {
            int counter = 0;
            foreach (KeyValuePair<string, RootDefinition> kvp in m_dictSchema)
            {
                var lookup = kvp.Value.GetFieldLookup();

                // Only schemas with a GUID field get a join, and the alias number advances only
                // for them. Example: cached Person and Order, both with GUID, get dri0 and dri1.
                if (lookup.ContainsKey("GUID"))
                {
                    // Each join matches DeleteRefItem rows whose RecordGUID equals the schema's
                    // GUID column and whose TableName equals the schema key, which is passed as a
                    // parameter.
                    sqlBuilder.Append(string.Format(
                        @" LEFT JOIN {0} dri{1} ON 
                        {2}.{3} = dri{4}.{5} 
                        AND dri{6}.{7} = @0 ",
                        "DeleteRefItem", counter, kvp.Key, "GUID", counter, "RecordGUID", counter, "TableName"), kvp.Key);
                    
                    counter++;
                }
            }
        }

        /// <summary>
        /// This counter advances only for cached schemas with a GUID field, as AddJoinsForSchema
        /// does, so the aliases match the joins.
        /// </summary>
        public void AddDeleteRefSearch(ICommandBuilder sqlBuilder)
        {
            SearchGroup sg = new SearchGroup(SearchOperator.OR);
            int counter = 0;
            foreach (KeyValuePair<string, RootDefinition> kvp in m_dictSchema)
            {
                if (!kvp.Value.GetFieldLookup().ContainsKey("GUID"))
                    continue;

                // Adds one item per joined alias on its DeleteRefGUID column; the items are
                // combined with OR.
                sg.Items.Add(Unique.Utilities.Search.Item.NewIsNullSearch(string.Format("dri{0}.{1}", counter, "DeleteRefGUID"), false));
                counter++;
            }

            sqlBuilder.AddSearchGroup(sg);
        }

        public bool TableIsNotInReport(string recordType)
        {
            // Returns true for any record type not yet loaded through GetSchema on this instance.
            if (m_dictSchema.ContainsKey(recordType))
                return false;
            else
                return true;
        }
    }
}
