/*
 * Lists the OfficeHuntGroupMemberView name and its seven column names, matching the Column
 * attributes on DTOBasic in the same namespace. SchemaDef holds them as constants, and SchemaName
 * returns them from methods, each optionally prefixed with the view name and a dot. Neither class
 * reads the other, and SchemaName.TableOrViewName repeats the view name as its own literal.
 * Renaming the view or a column therefore has to be done in SchemaDef, SchemaName and the DTO
 * attributes together.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.OfficeHuntGroupMemberView
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OfficeHuntGroupMemberView";
        public const string FdGUID = "GUID";
        public const string FdOfficeHuntGroupGUID = "OfficeHuntGroupGUID";
        public const string FdNumberDirectoryLineGUID = "NumberDirectoryLineGUID";
        public const string FdForwardNumberDirectoryLineGUID = "ForwardNumberDirectoryLineGUID";
        public const string FdPosition = "Position";
        public const string FdNumber = "Number";
        /// <summary>
        /// Property names drop underscores but these values keep the database spelling:
        /// FdForwardNumber is "Forward_Number", not "ForwardNumber".
        /// </summary>
        public const string FdForwardNumber = "Forward_Number";
    }


    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "OfficeHuntGroupMemberView";
        }


        /// <summary>
        /// Every Fn method has this shape: it starts from the bare column name and prepends
        /// TableOrViewName() and a dot only when includeTableName is true.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string tmp = "GUID";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOfficeHuntGroupGUID(bool includeTableName = false)
        {
            string tmp = "OfficeHuntGroupGUID";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnNumberDirectoryLineGUID(bool includeTableName = false)
        {
            string tmp = "NumberDirectoryLineGUID";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnForwardNumberDirectoryLineGUID(bool includeTableName = false)
        {
            string tmp = "ForwardNumberDirectoryLineGUID";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnPosition(bool includeTableName = false)
        {
            string tmp = "Position";

            if (includeTableName)
            {
                // FnPosition(true) yields "OfficeHuntGroupMemberView.Position"; the default false
                // yields just "Position".
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnNumber(bool includeTableName = false)
        {
            string tmp = "Number";

            if (includeTableName)
            {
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
    }
}
