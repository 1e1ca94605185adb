/*
 * Compile-time constants for the ProfileDisplayGroup table and its four column names, with
 * Use_Custom_Display spelled as stored.
 */
namespace Unique.DTO.Table.ProfileDisplayGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileDisplayGroup";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdDisplayKey = "DisplayKey";
        public const string FdUseCustomDisplay = "Use_Custom_Display";
    }
}
