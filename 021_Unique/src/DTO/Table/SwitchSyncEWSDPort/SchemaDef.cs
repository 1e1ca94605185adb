/*
 * Holds the SwitchSync_EWSD_Port table name and seven column names as constants. Port_Name,
 * Card_Type, Card_Name and Multi_Mode_Service_Type keep the underscores of their database
 * spelling.
 */
namespace Unique.DTO.Table.SwitchSyncEWSDPort
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSync_EWSD_Port";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDataSame = "DataSame";
        public const string FdPortName = "Port_Name";
        public const string FdCardType = "Card_Type";
        public const string FdCardName = "Card_Name";
        public const string FdMultiModeServiceType = "Multi_Mode_Service_Type";
    }
}
