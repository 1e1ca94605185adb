/*
 * Names the OperatorState table and its GUID and State columns as constants. SchemaName returns
 * either column bare or qualified by the table, as in "OperatorState.State" from FnState(true).
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OperatorState
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OperatorState";

        public const string FdGUID = "GUID";
        public const string FdState = "State";
    }


    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID(true) gives "OperatorState.GUID", which separates it from the GUID columns of the
        /// same name in other tables.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnState(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdState;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

    }
}
