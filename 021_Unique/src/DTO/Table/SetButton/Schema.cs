/*
 * Names the SetButton table and its five columns twice: as constants in SchemaDef, and as
 * SchemaName methods that can prefix the table name. The values are the database spellings, so
 * Button_Number rather than ButtonNumber.
 */
namespace Unique.DTO.Table.SetButton {
    public class SchemaDef {
        public const string TableOrViewName = "SetButton";
        public const string FdGUID = "GUID";
        public const string FdSetGUID = "SetGUID";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdButtonChannel = "Button_Channel";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetButton"; }
        public string FnGUID(bool includeTableName = false) { string n = "GUID"; if (includeTableName) { n = "SetButton." + n; } return n; }
        public string FnSetGUID(bool includeTableName = false) { string n = "SetGUID"; if (includeTableName) { n = "SetButton." + n; } return n; }
        /// <summary>
        /// FnButtonNumber(true) yields "SetButton.Button_Number", and the default false yields
        /// "Button_Number". These strings must stay in step with the Column attributes on DTOBasic.
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false) { string n = "Button_Number"; if (includeTableName) { n = "SetButton." + n; } return n; }
        public string FnButtonType(bool includeTableName = false) { string n = "Button_Type"; if (includeTableName) { n = "SetButton." + n; } return n; }
        public string FnButtonChannel(bool includeTableName = false) { string n = "Button_Channel"; if (includeTableName) { n = "SetButton." + n; } return n; }
    }
}
