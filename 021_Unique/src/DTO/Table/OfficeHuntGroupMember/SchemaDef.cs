/*
 * Holds the OfficeHuntGroupMember table name and its five column names as constants. SchemaName
 * wraps each column in a method that returns either the bare name or the name qualified by the
 * table. DTOBasic's attributes read these constants, and Query passes SchemaName to its helper
 * type.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OfficeHuntGroupMember
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OfficeHuntGroupMember";

        public const string FdGUID = "GUID";
        public const string FdOfficeHuntGroupGUID = "OfficeHuntGroupGUID";
        /// <summary>
        /// Of the five column names, only Forward_Number contains an underscore; the other four
        /// match their property names exactly.
        /// </summary>
        public const string FdNumber = "Number";
        public const string FdForwardNumber = "Forward_Number";
        public const string FdPosition = "Position";
    }


    /// <summary>
    /// Each method here depends only on SchemaDef constants and holds no state.
    /// </summary>
    public class SchemaName
    {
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

        public string FnOfficeHuntGroupGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOfficeHuntGroupGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnNumber(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdNumber;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnForwardNumber(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdForwardNumber;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// With true the table name and a dot go in front, giving "OfficeHuntGroupMember.Position";
        /// without it the result is just "Position".
        /// </summary>
        public string FnPosition(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdPosition;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

    }
}
