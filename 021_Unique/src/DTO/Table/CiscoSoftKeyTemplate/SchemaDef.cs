namespace Unique.DTO.Table.CiscoSoftKeyTemplate
{
    // Maps to the table [CiscoSoftKeyTemplate] in the database
    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// Compile-time constants that callers copy in when they compile. The column is spelled
        /// "Softkey_Template" with a lower-case k.
        /// </summary>
        public const string TableOrViewName = "CiscoSoftKeyTemplate";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSoftkeyTemplate = "Softkey_Template";
    }
    #endregion
}
