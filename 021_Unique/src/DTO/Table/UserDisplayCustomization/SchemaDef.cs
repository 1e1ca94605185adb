#pragma warning disable 1591

namespace Unique.DTO.Table.UserDisplayCustomization 
{
    /* 
       HomeMade Class Generator.
       This auto-generated class is a wrapper for provide field name without hardcoded it.
    */
    public class SchemaDef
    {
        /// <summary>
        /// Each constant must match the Column name on the DTOBasic property. Consts are copied
        /// into callers at compile time, so a change needs callers rebuilt.
        /// </summary>
        public const string TableOrViewName = "UserDisplayCustomization";
        public const string FdUserGUID = "UserGUID";
        public const string FdDisplayKey = "DisplayKey";
        public const string FdTableName = "Table_Name";
        public const string FdFieldName = "Field_Name";
        public const string FdVisible = "Visible";
        public const string FdPosition = "Position";
        public const string FdColumnWidth = "Column_Width";
        public const string FdHiddenInSearch = "Hidden_In_Search";
    }

}
