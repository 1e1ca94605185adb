/*
 * Indexes a schema definition's fields by name for lookup. The dictionary is filled once from
 * FieldList in the constructor, so fields added to the definition later are not found here.
 */
using System;
using System.Collections.Concurrent;

namespace Unique.Meta.DBSchema
{
    public class FieldLookupManager
    {
        private readonly RootDefinition m_schDef;
        private readonly ConcurrentDictionary<string, FieldDefinition> m_dictLookup;

        public FieldLookupManager(RootDefinition p_schDef)
        {
            m_schDef = p_schDef;
            m_dictLookup = new ConcurrentDictionary<string, FieldDefinition>();
            foreach (FieldDefinition field in m_schDef.FieldList)
            {
                // Indexer assignment means a later field with a duplicate name replaces the
                // earlier one instead of throwing.
                m_dictLookup[field.Name] = field;
            }
        }

        /// <summary>
        /// Try get field.  If not found, return null.  
        /// </summary>
        /// <param name="fieldName"></param>
        /// <returns></returns>
        public FieldDefinition TryGetField(string fieldName)
        {
            FieldDefinition fieldDef;
            // Returns null when the name is missing. Lookups are case-sensitive.
            m_dictLookup.TryGetValue(fieldName, out fieldDef);
            return fieldDef;
        }

        public bool ContainsKey(string fieldName)
        {
            bool bRet = m_dictLookup.ContainsKey(fieldName);
            return bRet;
        }


        public FieldDefinition GetField(string key)
        {
            try
            {
                // A missing key is rethrown with the field name and schema key in the message,
                // keeping the original exception as the inner exception.
                return m_dictLookup[key];
            }
            catch (Exception e)
            {
                throw new Exception("The field, " + key + " was not found in the schema definition for " + m_schDef.Key + ".", e);
            }
        }
    }
}
