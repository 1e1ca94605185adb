/*
 * Holds the ProfileNumberPlanAssoc table name and its column names in two forms: SchemaDef as
 * constants, usable where a compile-time value is required such as attribute arguments, and
 * SchemaName as instance methods that can qualify a column with the table name.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileNumberPlanAssoc
{
    #region Schema Defination
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileNumberPlanAssoc";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdNumberPlanGUID = "NumberPlanGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ProfileNumberPlanAssoc";
        }

        /// <summary>
        /// Passing true gives "ProfileNumberPlanAssoc.GUID" and the default gives "GUID". The
        /// prefix is a literal that must be kept equal to TableOrViewName by hand, because nothing
        /// ties the two together, and the same holds for the other Fn methods.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string field = "GUID";
            if (includeTableName)
            {
                field = "ProfileNumberPlanAssoc." + field;
            }
            return field;
        }

        public string FnProfileGUID(bool includeTableName = false)
        {
            string field = "ProfileGUID";
            if (includeTableName)
            {
                field = "ProfileNumberPlanAssoc." + field;
            }
            return field;
        }

        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            string field = "NumberPlanGUID";
            if (includeTableName)
            {
                field = "ProfileNumberPlanAssoc." + field;
            }
            return field;
        }
    }
    #endregion
}
