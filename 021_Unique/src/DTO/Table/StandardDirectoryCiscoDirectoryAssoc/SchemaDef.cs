/*
 * Holds only the table and column names of StandardDirectoryCiscoDirectoryAssoc as constants.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Utilities;

namespace Unique.DTO.Table.StandardDirectoryCiscoDirectoryAssoc
{
    public class SchemaDef //read only names
    {
        public const string TableOrViewName = "StandardDirectoryCiscoDirectoryAssoc";

        public const string FdGUID = "GUID";
        public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
        /// <summary>
        /// This column is spelled "CiscoDirectoryGuid", unlike the GUID suffix used by the other
        /// columns, and is kept verbatim.
        /// </summary>
        public const string FdCiscoDirectoryGuid = "CiscoDirectoryGuid";
        public const string FdSwitchGUID = "SwitchGUID";

    }

}   //end of namespace
