/*
 * Names BillingAccountNotesView and its ten columns, as an ordered array and as one constant each.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountNotesView
   {
		public const string TableName = @"BillingAccountNotesView";
		/// <summary>
		/// The note columns sit at indexes 3 to 7, from Note_Text to Note_Creation_Date. Site and
		/// SiteGUID close the list at indexes 8 and 9.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Account_Number", @"Account_Type", @"Note_Text", @"Note_Subject", @"Note_Category", @"Note_Created_By", @"Note_Creation_Date", @"Site", @"SiteGUID"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Account_Number = @"Account_Number";	
			public const string Account_Type = @"Account_Type";	
			public const string Note_Text = @"Note_Text";	
			public const string Note_Subject = @"Note_Subject";	
			public const string Note_Category = @"Note_Category";	
			public const string Note_Created_By = @"Note_Created_By";	
			public const string Note_Creation_Date = @"Note_Creation_Date";	
			public const string Site = @"Site";	
			public const string SiteGUID = @"SiteGUID";
	   }
   }
}
