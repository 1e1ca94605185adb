/*
 * Describes the report header table, keyed by GUID, as constant names in SchemaDef, prefixable
 * names from SchemaName, and the attribute-mapped DTOBasic row. The same column spelling appears
 * in all three places, so they must be changed together.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.DynamicBillingCustomReportMain
{
    /// <summary>
    /// Values are database spellings such as "Last_Run_Date_and_Time". Being const, they are copied
    /// into callers when the callers are compiled.
    /// </summary>
    public class SchemaDef //nice to use
    {
        public const string TableOrViewName = "DynamicBillingCustomReportMain";
		public const string FdGUID = "GUID";
		public const string FdReportName = "Report_Name";
		public const string FdLastRunDateandTime = "Last_Run_Date_and_Time";
		public const string FdLastRunNumber = "Last_Run_Number";
    }

    
    public class SchemaName
    {
        
        public string TableOrViewName()
        {
            return "DynamicBillingCustomReportMain";
        }
        
        /// <summary>
        /// Each Fn method returns the bare column name by default. With includeTableName true it
        /// adds "DynamicBillingCustomReportMain.", so FnReportName(true) gives
        /// "DynamicBillingCustomReportMain.Report_Name".
        /// </summary>
        public string FnGUID(bool includeTableName=false)
        {
            string fieldName="GUID";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportMain." + fieldName;
            }
            return fieldName;
        }
        public string FnReportName(bool includeTableName=false)
        {
            string fieldName="Report_Name";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportMain." + fieldName;
            }
            return fieldName;
        }
        public string FnLastRunDateandTime(bool includeTableName=false)
        {
            string fieldName="Last_Run_Date_and_Time";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportMain." + fieldName;
            }
            return fieldName;
        }
        public string FnLastRunNumber(bool includeTableName=false)
        {
            string fieldName="Last_Run_Number";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportMain." + fieldName;
            }
            return fieldName;
        }
    }


    /// <summary>
    /// One report header row. Each column name appears twice, once in each namespace's Column
    /// attribute, and both copies must match SchemaDef.
    /// </summary>
    [Serializable]
    [TableOrView("DynamicBillingCustomReportMain")]
    [TableName("DynamicBillingCustomReportMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase,GUIDField
	{
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Report_Name")]
        [Unique.Lib.NPoco.Column("Report_Name")]
        public string ReportName { get; set; }

        /// <summary>
        /// Nullable, so a header with no recorded run holds null rather than a default date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Last_Run_Date_and_Time")]
        [Unique.Lib.NPoco.Column("Last_Run_Date_and_Time")]
        public DateTime? LastRunDateandTime { get; set; }

        /// <summary>
        /// Nullable int; null means no run number is stored.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Last_Run_Number")]
        [Unique.Lib.NPoco.Column("Last_Run_Number")]
        public int? LastRunNumber { get; set; }

		/// <summary>
		/// Shallow copy made by MemberwiseClone. The nullable value types and the string make the
		/// copy independent of the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
