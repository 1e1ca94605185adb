/*
 * Names a ten-column table of phones for each standard directory, with button number, IP and MAC
 * addresses, device name, sync and line registration status, phone model and switch name.
 */
namespace Unique.Lib.Model.Constant;

public static class StandardDirectoryCiscoSetClassic {
    #region Constants

    public const string TableName = "StandardDirectoryCiscoSetClassic";

    public static class Field {
        public const string GUID = "GUID";
        public const string Button_Number = "Button_Number";
        public const string IP_Address = "IP_Address";
        public const string MAC_Address = "MAC_Address";
        public const string Device_Name = "Device_Name";
        public const string Sync_Status = "Sync_Status";
        public const string Line_Registration_Status = "Line_Registration_Status";
        public const string Phone_Model_Name = "Phone_Model_Name";
        public const string Switch_Name = "Switch_Name";
        /// <summary>
        /// StandardDirectoryGUID comes last here, just as it does in StandardDirectoryCiscoSetList.
        /// </summary>
        public const string StandardDirectoryGUID = "StandardDirectoryGUID";
    }

    /// <summary>
    /// Ten entries in declared order; Fields[6] is "Line_Registration_Status".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Button_Number,
        Field.IP_Address,
        Field.MAC_Address,
        Field.Device_Name,
        Field.Sync_Status,
        Field.Line_Registration_Status,
        Field.Phone_Model_Name,
        Field.Switch_Name,
        Field.StandardDirectoryGUID
    };

    #endregion
}
