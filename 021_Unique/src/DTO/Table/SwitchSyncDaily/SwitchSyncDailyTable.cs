/*
 * Holds the name strings for the SwitchSyncDaily table in two forms. SchemaDef exposes the table
 * and its four column names as compile-time constants, which can be used inside attribute
 * arguments. SchemaName returns the same names from instance methods, so the names can be passed
 * around as an object. Each Fn method returns the bare column name, or, when includeTableName is
 * true, the column name prefixed with the table name and a dot.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

using Unique.Lib.NPoco;
namespace Unique.DTO.Table.SwitchSyncDaily
{
    public class SchemaDef 
    {
        public const string TableOrViewName = "SwitchSyncDaily";
        public const string FdGUID = "GUID";
        public const string FdRequestMainGUID = "RequestMainGUID";
        public const string FdDayOption = "DayOption";
        public const string FdNumberOfDays = "NumberOfDays";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSyncDaily";
        }
        /// <summary>
        /// For example, FnGUID() gives "GUID" and FnGUID(true) gives "SwitchSyncDaily.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
          string ret = "GUID";
            if (includeTableName)
            {
              ret = "SwitchSyncDaily." + ret;
            }
            return ret;
        }
        public string FnRequestMainGUID(bool includeTableName = false)
        {
          string ret = "RequestMainGUID";
            if (includeTableName)
            {
              ret = "SwitchSyncDaily." + ret;
            }
            return ret;
        }
        public string FnDayOption(bool includeTableName = false)
        {
          string ret = "DayOption";
            if (includeTableName)
            {
              ret = "SwitchSyncDaily." + ret;
            }
            return ret;
        }
        public string FnNumberOfDays(bool includeTableName = false)
        {
          string ret = "NumberOfDays";
            if (includeTableName)
            {
              ret = "SwitchSyncDaily." + ret;
            }
            return ret;
        }

    }

}
