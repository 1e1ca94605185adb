/*
 * Gives the GeneralTaskType table and column names in two forms. SchemaDef holds them as
 * constants, and SchemaName returns them from instance methods that can prefix the table name.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.GeneralTaskType
{
    public class SchemaDef
    {
        public const string TableOrViewName = "GeneralTaskType";
        public const string FdGUID = "GUID";
        public const string FdGeneralTaskType = "General_Task_Type";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "GeneralTaskType"; }
        /// <summary>
        /// With includeTableName true this returns "GeneralTaskType.GUID", which tells this GUID
        /// apart from other tables' GUID columns in a join. Otherwise it returns just "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName=false) {
            String res = "GUID";
            if (includeTableName){
                res = "GeneralTaskType." + res;
            }
            return res;
        }
        public string FnGeneralTaskType(bool includeTableName=false) {
            String res = "General_Task_Type";
            if (includeTableName){
                res = "GeneralTaskType." + res;
            }
            return res;
        }
    }
}
