/*
 * Supplies the OfficeHuntGroupMemberList view name and its four column names in two forms.
 * SchemaDef holds them as compile-time constants, usable where C# requires a constant expression.
 * SchemaName returns them from instance methods, which can also qualify a column with the view
 * name. The two classes share no code and each repeats the literal strings, so renaming a column
 * means editing both.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.OfficeHuntGroupMemberList
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OfficeHuntGroupMemberList";
        public const string FdGUID = "GUID";
        public const string FdNumber = "Number";
        public const string FdForwardNumber = "Forward_Number";
        public const string FdOfficeHuntName = "Office_Hunt_Name";
    }


    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "OfficeHuntGroupMemberList";
        }


        public string FnGUID(bool includeTableName = false)
        {
            string tmp = "GUID";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnNumber(bool includeTableName = false)
        {
            string tmp = "Number";

            if (includeTableName)
            {
                // With includeTableName true, FnNumber returns "OfficeHuntGroupMemberList.Number";
                // neither part is quoted or bracketed.
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnForwardNumber(bool includeTableName = false)
        {
            string tmp = "Forward_Number";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOfficeHuntName(bool includeTableName = false)
        {
            string tmp = "Office_Hunt_Name";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }
    }
}
