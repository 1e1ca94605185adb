/*
 * Names the six columns of the ActiveObritorUsers view in two forms. SchemaDef holds them as
 * constants for DTOBasic's attributes, and SchemaName methods return each name bare or qualified
 * with the view and a dot. The qualifying prefix is a literal in each method, kept equal to
 * SchemaDef.TableOrViewName by hand.
 */
using Unique.DTO.View.ActiveObritorUsers;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ActiveObritorUsers
{
    /// <summary>
    /// Values must match the view's columns exactly, because DTOBasic's mapping attributes are
    /// built from them.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ActiveObritorUsers";
        public const string FdGUID = "GUID";
        public const string FdUserName = "User_Name";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdEmailAddress = "Email_Address";
        public const string FdPhoneNumber = "Phone_Number";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, without a trailing dot.
        /// </summary>
        public  string TableOrViewName()
        {
           return "ActiveObritorUsers";
        }



        /// <summary>
        /// The bare constant is assigned first and replaced whole when includeTableName is true.
        /// </summary>
        public string FnGUID( bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
                ret = "ActiveObritorUsers." + SchemaDef.FdGUID;
            return ret;
        }

        /// <summary>
        /// Example: FnUserName(true) gives "ActiveObritorUsers.User_Name". With no argument it
        /// gives "User_Name".
        /// </summary>
        public string FnUserName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdUserName;
            if (includeTableName)
                ret = "ActiveObritorUsers." + SchemaDef.FdUserName;
            return ret;
        }

        public string FnFirstName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdFirstName;
            if (includeTableName)
                ret = "ActiveObritorUsers." + SchemaDef.FdFirstName;
            return ret;
        }

        public string FnLastName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdLastName;
            if (includeTableName)
                ret = "ActiveObritorUsers." + SchemaDef.FdLastName;
            return ret;
        }

        /// <summary>
        /// FnEmailAddress(true) returns "ActiveObritorUsers.Email_Address"; nothing is quoted.
        /// </summary>
        public string FnEmailAddress( bool includeTableName = false)
        {
            string ret = SchemaDef.FdEmailAddress;
            if (includeTableName)
                ret = "ActiveObritorUsers." + SchemaDef.FdEmailAddress;
            return ret;
        }

        /// <summary>
        /// Like the others, the default false argument gives just "Phone_Number".
        /// </summary>
        public string FnPhoneNumber( bool includeTableName = false)
        {
            string ret = SchemaDef.FdPhoneNumber;
            if (includeTableName)
                ret = "ActiveObritorUsers." + SchemaDef.FdPhoneNumber;
            return ret;
        }
    }
}
