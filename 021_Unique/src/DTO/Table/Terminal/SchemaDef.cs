/*
 * Holds the name of the Terminal table and its column names as string constants, so other code can
 * refer to columns without repeating literal text. These are const, so each value is compiled into
 * the code that uses it, and a change here reaches that code only after it is rebuilt.
 */
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.Terminal
{
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    
    public class SchemaDef
    {
        public const string TableOrViewName = "Terminal";

        /// <summary>
        /// The column names keep the database spelling with underscores, while the constant names
        /// drop them, so FdTerminalName maps to "Terminal_Name".
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdSort = "Sort";
        public const string FdTerminalName = "Terminal_Name";
        public const string FdTerminalID = "Terminal_ID";
        public const string FdTerminalTypeGUID = "TerminalTypeGUID";
        public const string FdTerminalDescription = "Terminal_Description";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdLatitude = "Latitude";
        public const string FdLongitude = "Longitude";
        public const string FdElevation = "Elevation";
        /// <summary>
        /// There are seventeen misc columns, Terminal_Misc_1 through Terminal_Misc_17, with no gaps
        /// in the numbering.
        /// </summary>
        public const string FdTerminalMisc1 = "Terminal_Misc_1";
        public const string FdTerminalMisc2 = "Terminal_Misc_2";
        public const string FdTerminalMisc3 = "Terminal_Misc_3";
        public const string FdTerminalMisc4 = "Terminal_Misc_4";
        public const string FdTerminalMisc5 = "Terminal_Misc_5";
        public const string FdTerminalMisc6 = "Terminal_Misc_6";
        public const string FdTerminalMisc7 = "Terminal_Misc_7";
        public const string FdTerminalMisc8 = "Terminal_Misc_8";
        public const string FdTerminalMisc9 = "Terminal_Misc_9";
        public const string FdTerminalMisc10 = "Terminal_Misc_10";
        public const string FdTerminalMisc11 = "Terminal_Misc_11";
        public const string FdTerminalMisc12 = "Terminal_Misc_12";
        public const string FdTerminalMisc13 = "Terminal_Misc_13";
        public const string FdTerminalMisc14 = "Terminal_Misc_14";
        public const string FdTerminalMisc15 = "Terminal_Misc_15";
        public const string FdTerminalMisc16 = "Terminal_Misc_16";
        public const string FdTerminalMisc17 = "Terminal_Misc_17";
        public const string FdNotes = "Notes";

    }
}
