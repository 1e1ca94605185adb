/*
 * Names the columns of the AcdMemberListDetails view. SchemaDef lists them as constants, and
 * SchemaName returns each one either bare or prefixed with the view name and a dot. Each method
 * starts from the bare constant and replaces it with the prefixed form only when includeTableName
 * is true. The prefix is a literal that mirrors SchemaDef.TableOrViewName rather than reading it.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.AcdMemberListDetails
{
    /// <summary>
    /// Values are the exact column names; AcdGroupGUID and Is_Primary, for example, differ in
    /// whether words are joined by underscores, so names must be copied character for character.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "AcdMemberListDetails";
        public const string FdGUID = "GUID";
        public const string FdAcdGroupGUID = "AcdGroupGUID";
        public const string FdPosition = "Position";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdPortName = "Port_Name";
        public const string FdButtonNumber = "Button_Number";
        public const string FdIsPrimary = "Is_Primary";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns the literal "AcdMemberListDetails", equal to SchemaDef.TableOrViewName but not
        /// read from it.
        /// </summary>
        public  string TableOrViewName()
        {
           return "AcdMemberListDetails";
        }



        public string FnGUID( bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
                ret = "AcdMemberListDetails." + SchemaDef.FdGUID;
            return ret;
        }

        /// <summary>
        /// FnAcdGroupGUID(true) returns "AcdMemberListDetails.AcdGroupGUID"; with the default it
        /// returns "AcdGroupGUID".
        /// </summary>
        public string FnAcdGroupGUID( bool includeTableName = false)
        {
            string ret = SchemaDef.FdAcdGroupGUID;
            if (includeTableName)
                ret = "AcdMemberListDetails." + SchemaDef.FdAcdGroupGUID;
            return ret;
        }

        public string FnPosition( bool includeTableName = false)
        {
            string ret = SchemaDef.FdPosition;
            if (includeTableName)
                ret = "AcdMemberListDetails." + SchemaDef.FdPosition;
            return ret;
        }

        public string FnDirectoryNumber( bool includeTableName = false)
        {
            string ret = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
                ret = "AcdMemberListDetails." + SchemaDef.FdDirectoryNumber;
            return ret;
        }

        public string FnPortName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdPortName;
            if (includeTableName)
                ret = "AcdMemberListDetails." + SchemaDef.FdPortName;
            return ret;
        }

        public string FnButtonNumber( bool includeTableName = false)
        {
            string ret = SchemaDef.FdButtonNumber;
            if (includeTableName)
                ret = "AcdMemberListDetails." + SchemaDef.FdButtonNumber;
            return ret;
        }

        /// <summary>
        /// Returns only the column name, "Is_Primary" or "AcdMemberListDetails.Is_Primary"; it
        /// reads no value from any row.
        /// </summary>
        public string FnIsPrimary( bool includeTableName = false)
        {
            string ret = SchemaDef.FdIsPrimary;
            if (includeTableName)
                ret = "AcdMemberListDetails." + SchemaDef.FdIsPrimary;
            return ret;
        }
    }
}
