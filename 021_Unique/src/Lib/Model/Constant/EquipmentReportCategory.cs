/*
 * Names three fields for an equipment report category: GUID, Report_Category and Included_Data.
 * Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentReportCategory
    {
        public const string TableName = "EquipmentReportCategory";

        /// <summary>
        /// All three Field constants, read in the same order they are declared.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Report_Category, 
            Field.Included_Data 
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Report_Category = "Report_Category";
            public const string Included_Data = "Included_Data";
        }
    }
}
