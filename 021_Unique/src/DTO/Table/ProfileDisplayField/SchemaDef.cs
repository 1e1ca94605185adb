/*
 * Compile-time constants for the ProfileDisplayField table and its nine column names, spelled as
 * stored, so FdTableName is "Table_Name" while the DTO property is TableName.
 */
namespace Unique.DTO.Table.ProfileDisplayField
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileDisplayField";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdDisplayKey = "DisplayKey";
        public const string FdTableName = "Table_Name";
        public const string FdFieldName = "Field_Name";
        public const string FdReadOnly = "Read_Only";
        public const string FdVisible = "Visible";
        public const string FdPosition = "Position";
        public const string FdColumnWidth = "Column_Width";
        public const string FdHiddenInSearch = "Hidden_In_Search";
    }
}
