/*
 * Names the four fields of a custom report's main entry: GUID, Report_Name and two last-run
 * values. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingCustomReportMain
    {
        public const string TableName = "DynamicBillingCustomReportMain";

        /// <summary>
        /// Every Field constant appears once. The GUID value here is the one that section and
        /// file-info entries store as DynamicBillingCustomReportMainGUID.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Report_Name, 
            Field.Last_Run_Date_and_Time, 
            Field.Last_Run_Number 
        };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Report_Name = "Report_Name";
			public const string Last_Run_Date_and_Time = "Last_Run_Date_and_Time";
			public const string Last_Run_Number = "Last_Run_Number";
        }
    }
}
