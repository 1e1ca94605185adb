/*
 * Holds the name of the BuildingCableService view and its column names as string constants, one
 * per column, so queries can refer to columns without writing literal strings. Because they are
 * const, each value is compiled into every assembly that uses it, so a renamed column needs those
 * callers rebuilt as well.
 */
namespace Unique.DTO.View.BuildingCableService
{
    #region Table Schema

    public class SchemaDef
    {
        public const string TableOrViewName = "BuildingCableService";

        public const string FdBuildingName = "Building_Name";

        public const string FdDirectoryBuildingName = "Directory_Building_Name";

        public const string FdBuildingType = "Building_Type";

        public const string FdTerminalName = "Terminal_Name";

        public const string FdTerminalID = "Terminal_ID";

        public const string FdTerminalType = "Terminal_Type";

        public const string FdConnectionName = "Connection_Name";

        public const string FdStartPath = "Start_Path";

        public const string FdEndPath = "End_Path";

        public const string FdContinuous = "Continuous";

        public const string FdFirstBindingPost = "First_Binding_Post";

        public const string FdLastBindingPost = "Last_Binding_Post";

        public const string FdConnectionType = "Connection_Type";

        public const string FdBuildingGUID = "BuildingGUID";

        public const string FdConnectionGUID = "ConnectionGUID";

        public const string FdTerminalGUID = "TerminalGUID";
    }
    #endregion

}
