/*
 * Constants for the SwitchSync_CS2100_Port table and its columns. The values keep the database
 * underscores, so FdPortName is "Port_Name", as in the DTOBasic mappings.
 */
namespace Unique.DTO.Table.SwitchSyncCS2100Port
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSync_CS2100_Port";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDataSame = "DataSame";
        public const string FdPortName = "Port_Name";
        public const string FdCardType = "Card_Type";
        public const string FdCardName = "Card_Name";
    }
}
