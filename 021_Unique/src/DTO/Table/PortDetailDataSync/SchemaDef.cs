/*
 * Holds the table name and every column name of PortDetailDataSync as compile-time constants,
 * which DTOBasic needs because attribute arguments must be constants. The property names drop the
 * underscores the column names use, so DTOBasic.CardType maps to Card_Type.
 */
#pragma warning disable 1591     // Missing XML Comment
namespace Unique.DTO.Table.PortDetailDataSync
{
    public class SchemaDef
    {
        /// <summary>
        /// Changing a value here renames the column for both the DTOReflection and NPoco mappings
        /// in DTOBasic, but not in SchemaName, whose column literals are separate.
        /// </summary>
        public const string TableOrViewName = "PortDetailDataSync";
        public const string FdGUID = "GUID";
        public const string FdSyncProjectGUID = "SyncProjectGUID";
        public const string FdProcessingState = "Processing_State";
        public const string FdRecordState = "Record_State";
        public const string FdStatus = "Status";
        public const string FdPortDetailGUID = "PortDetailGUID";
        /// <summary>
        /// Each CAIRS constant is its base column name plus _CAIRS, so Port_Name pairs with
        /// Port_Name_CAIRS and PortDetailGUID with PortDetailGUID_CAIRS.
        /// </summary>
        public const string FdPortDetailGUIDCAIRS = "PortDetailGUID_CAIRS";
        public const string FdPortGroupGUID = "PortGroupGUID";
        public const string FdPortGroupGUIDCAIRS = "PortGroupGUID_CAIRS";
        public const string FdPortName = "Port_Name";
        public const string FdPortNameCAIRS = "Port_Name_CAIRS";
        public const string FdCardType = "Card_Type";
        public const string FdCardTypeCAIRS = "Card_Type_CAIRS";
        public const string FdCardName = "Card_Name";
        public const string FdCardNameCAIRS = "Card_Name_CAIRS";
        public const string FdStartOption = "Start_Option";
        public const string FdStartOptionCAIRS = "Start_Option_CAIRS";
        public const string FdBad = "Bad";
        public const string FdBadCAIRS = "Bad_CAIRS";
        public const string FdMultiModeServiceType = "Multi_Mode_Service_Type";
        public const string FdMultiModeServiceTypeCAIRS = "Multi_Mode_Service_Type_CAIRS";
        public const string FdReusable = "Reusable";
        public const string FdReusableCAIRS = "Reusable_CAIRS";
        public const string FdDoNotSync = "Do_Not_Sync";
        public const string FdDoNotSyncCAIRS = "Do_Not_Sync_CAIRS";
        public const string FdChannel = "Channel";
        public const string FdChannelCAIRS = "Channel_CAIRS";
        public const string FdNotes = "Notes";
        public const string FdNotesCAIRS = "Notes_CAIRS";
    }
}
