/*
 * Names an eleven-column table like StandardDirectoryCiscoSetClassic, but with
 * Set_Device_Identifier, Status_Date and Set_Type_Name in place of line registration status and
 * phone model name.
 */
namespace Unique.Lib.Model.Constant; 

public static class StandardDirectoryCiscoSetList {
    #region Constants

    public const string TableName = "StandardDirectoryCiscoSetList";

    public static class Field {
        public const string GUID = "GUID";
        public const string Button_Number = "Button_Number";
        public const string IP_Address = "IP_Address";
        public const string MAC_Address = "MAC_Address";
        public const string Device_Name = "Device_Name";
        /// <summary>
        /// Set_Device_Identifier sits between Device_Name and Sync_Status, so every position from
        /// index 5 on differs from the Classic table.
        /// </summary>
        public const string Set_Device_Identifier = "Set_Device_Identifier";
        public const string Sync_Status = "Sync_Status";
        public const string Status_Date = "Status_Date";
        public const string Set_Type_Name = "Set_Type_Name";
        public const string Switch_Name = "Switch_Name";
        public const string StandardDirectoryGUID = "StandardDirectoryGUID";
    }

    /// <summary>
    /// Eleven entries; Fields[10] is "StandardDirectoryGUID".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Button_Number,
        Field.IP_Address,
        Field.MAC_Address,
        Field.Device_Name,
        Field.Set_Device_Identifier,
        Field.Sync_Status,
        Field.Status_Date,
        Field.Set_Type_Name,
        Field.Switch_Name,
        Field.StandardDirectoryGUID
    };

    #endregion
}
