namespace Unique.DTO.Table.SwitchSyncScriptArgs
{
    /// <summary>
    /// Table and field name constants for the SQL table SwitchSyncScriptArgs.
    /// This file is generated and should not be edited.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Two column names keep their underscores, "Script_Parameter_Name" and "Default_Value",
        /// while the properties drop them. Use these constants, not the property names, when
        /// building SQL.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncScriptArgs";

        ///<summary>
        /// GUID, PK (PrimaryKey), Not Null
        ///</summary>
        public const string FdGUID = "GUID";

        ///<summary>
        /// SwitchSyncProjectGUID, Not Null
        ///</summary>
        public const string FdSwitchSyncProjectGUID = "SwitchSyncProjectGUID";

        ///<summary>
        /// Script_Parameter_Name, Not Null
        ///</summary>
        public const string FdScriptParameterName = "Script_Parameter_Name";

        ///<summary>
        /// Default_Value, Not Null
        ///</summary>
        public const string FdDefaultValue = "Default_Value";

    }
}
