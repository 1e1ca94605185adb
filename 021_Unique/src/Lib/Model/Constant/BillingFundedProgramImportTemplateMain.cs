/*
 * Names the BillingFundedProgramImportTemplateMain table and its seven columns, as an ordered
 * array and as single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedProgramImportTemplateMain
   {
		public const string TableName = @"BillingFundedProgramImportTemplateMain";
		/// <summary>
		/// Rows_Before_Header, Disabled and Sheet_Number take the last three places, indexes 4 to
		/// 6, after Template_Name, Import_Type and Model_File_Path.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Template_Name", @"Import_Type", @"Model_File_Path", @"Rows_Before_Header", @"Disabled", @"Sheet_Number"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Template_Name = @"Template_Name";	
			public const string Import_Type = @"Import_Type";	
			public const string Model_File_Path = @"Model_File_Path";	
			public const string Rows_Before_Header = @"Rows_Before_Header";	
			public const string Disabled = @"Disabled";	
			public const string Sheet_Number = @"Sheet_Number";
	   }
   }
}
