/*
 * Gives the SQL names of the ClassicMenusByUser table and columns. Each Fn method returns the bare
 * name, or the name prefixed with "ClassicMenusByUser." when includeTableName is true.
 */
namespace Unique.DTO.Table.ClassicMenusByUser
{
    // Maps to the table [ClassicMenusByUser] in the database
    #region Schema definition

    public class SchemaName
    {
        public string TableOrViewName() {return "ClassicMenusByUser";}
        public string FnGUID (bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName == true)
                columnName = "ClassicMenusByUser." + columnName;
            return columnName;
        }
        public string FnUserGUID (bool includeTableName = false)
        {
            string columnName = "UserGUID";
            if (includeTableName == true)
                columnName = "ClassicMenusByUser." + columnName;
            return columnName;
        }
        /// <summary>
        /// FnShowClassic() returns "ShowClassic", and FnShowClassic(true) returns
        /// "ClassicMenusByUser.ShowClassic".
        /// </summary>
        public string FnShowClassic (bool includeTableName = false)
        {
            string columnName = "ShowClassic";
            if (includeTableName == true)
                columnName = "ClassicMenusByUser." + columnName;
            return columnName;
        }
    }
    #endregion
}
