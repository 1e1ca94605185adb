/*
 * Keeps the RemedyInterfaceFields table and column names in SchemaDef, which the DTO attributes
 * read at compile time, and hands them out through SchemaName. Each Fn method passes its constant
 * through Qualify, so the caller chooses between a bare column name and a table-qualified one.
 */
namespace Unique.DTO.Table.RemedyInterfaceFields
{
    public class SchemaDef
    {
        public const string TableOrViewName = "RemedyInterfaceFields";
        public const string FdGUID = "GUID";
        public const string FdInterfaceGUID = "InterfaceGUID";
        /// <summary>
        /// The underscored column names differ from their property names; for example,
        /// RemedyFieldName is stored as "Remedy_Field_Name".
        /// </summary>
        public const string FdRemedyFieldName = "Remedy_Field_Name";
        public const string FdCairsFieldName = "Cairs_Field_Name";
        public const string FdWorkFlowCustomField = "Work_Flow_Custom_Field";
        public const string FdStaticValue = "Static_Value";
        public const string FdLookupList = "Lookup_List";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Prefixes the name only when asked. For example, Qualify("Lookup_List", true) gives
        /// "RemedyInterfaceFields.Lookup_List". The name is not quoted or escaped.
        /// </summary>
        private static string Qualify(string fieldName, bool includeTableName)
        {
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdGUID, includeTableName);
        }

        public string FnInterfaceGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdInterfaceGUID, includeTableName);
        }

        public string FnRemedyFieldName(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdRemedyFieldName, includeTableName);
        }

        public string FnCairsFieldName(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdCairsFieldName, includeTableName);
        }

        public string FnWorkFlowCustomField(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdWorkFlowCustomField, includeTableName);
        }

        public string FnStaticValue(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdStaticValue, includeTableName);
        }

        public string FnLookupList(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdLookupList, includeTableName);
        }
    }
}
