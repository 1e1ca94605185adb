/*
 * Names the BillingFundedProgramImportTemplateColumnMapping table and its nine columns, as an
 * ordered array and as one constant each.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedProgramImportTemplateColumnMapping
   {
		public const string TableName = @"BillingFundedProgramImportTemplateColumnMapping";
		/// <summary>
		/// Column_Index at index 2 and Sort at index 3 are separate columns. The last four,
		/// Related_System_Field_Name, Replace_Text_Regular_Expression, Format_String and Mask, sit
		/// at indexes 5 to 8.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"FundedProgramImportTemplateGUID", @"Column_Index", @"Sort", @"Column_Heading_Caption", @"Related_System_Field_Name", @"Replace_Text_Regular_Expression", @"Format_String", @"Mask"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string FundedProgramImportTemplateGUID = @"FundedProgramImportTemplateGUID";	
			public const string Column_Index = @"Column_Index";	
			public const string Sort = @"Sort";	
			public const string Column_Heading_Caption = @"Column_Heading_Caption";	
			public const string Related_System_Field_Name = @"Related_System_Field_Name";	
			public const string Replace_Text_Regular_Expression = @"Replace_Text_Regular_Expression";	
			public const string Format_String = @"Format_String";	
			public const string Mask = @"Mask";
	   }
   }
}
