namespace Unique.DTO.Table.ClassicMenusByUser
{
    // Maps to the table [ClassicMenusByUser] in the database
    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// Compile-time constants that callers copy in when they compile; a rename needs them
        /// rebuilt.
        /// </summary>
        public const string TableOrViewName = "ClassicMenusByUser";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdShowClassic = "ShowClassic";
    }
    #endregion
}
