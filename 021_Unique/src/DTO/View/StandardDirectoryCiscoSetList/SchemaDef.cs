/*
 * Holds the view name and its column names as compile-time string constants, so queries against
 * StandardDirectoryCiscoSetList can refer to them without repeating literals.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.StandardDirectoryCiscoSetList
{
    public class SchemaDef
    {
        /// <summary>
        /// Prefixing a field constant with this name and a dot, as in
        /// StandardDirectoryCiscoSetList.GUID, qualifies that column in SQL.
        /// </summary>
        public const string TableOrViewName = "StandardDirectoryCiscoSetList";

        #region Field Constants
        /// <summary>
        /// Each value is the column name exactly as the view spells it, underscores included, which
        /// can differ from the name after Fd.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdButtonNumber = "Button_Number";
        public const string FdIPAddress = "IP_Address";
        public const string FdMACAddress = "MAC_Address";
        public const string FdDeviceName = "Device_Name";
        public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
        public const string FdSyncStatus = "Sync_Status";
        public const string FdStatusDate = "Status_Date";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSwitchName = "Switch_Name";
        public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
        #endregion
    }

}
