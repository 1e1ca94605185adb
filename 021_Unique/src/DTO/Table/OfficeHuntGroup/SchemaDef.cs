/*
 * Defines the OfficeHuntGroup table name and its five column names as constants. SchemaName turns
 * each one into a method that returns either the bare name or the name prefixed by the table and a
 * dot. DTOBasic's column attributes and Compare's set of fields match these five constants, and
 * Query passes SchemaName as the type argument of its helper.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OfficeHuntGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OfficeHuntGroup";

        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// The column name uses underscores and the property name does not, so Office_Hunt_Name
        /// maps to OfficeHuntName only through this constant.
        /// </summary>
        public const string FdOfficeHuntName = "Office_Hunt_Name";
        public const string FdDescription = "Description";
    }


    public class SchemaName
    {
        /// <summary>
        /// The class holds no state, and every method reads only SchemaDef constants, so any
        /// instance gives the same results.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdSiteGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdSwitchGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnOfficeHuntName(true) returns "OfficeHuntGroup.Office_Hunt_Name", and the default of
        /// false returns "Office_Hunt_Name".
        /// </summary>
        public string FnOfficeHuntName(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOfficeHuntName;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnDescription(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdDescription;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

    }
}
