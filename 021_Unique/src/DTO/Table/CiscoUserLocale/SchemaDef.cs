namespace Unique.DTO.Table.CiscoUserLocale
{
    // Maps to the table [CiscoUserLocale] in the database
    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// Compile-time constants that callers copy in when they compile; a rename needs them
        /// rebuilt.
        /// </summary>
        public const string TableOrViewName = "CiscoUserLocale";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdUserLocale = "User_Locale";
    }
    #endregion
}
