/*
 * Names the BillingGlobalInfo table and its 12 columns, as an ordered array and as one constant
 * per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingGlobalInfo
   {
		public const string TableName = @"BillingGlobalInfo";
		/// <summary>
		/// The address parts run Street, City, State_Province, Zip_Postal and Country_Region at
		/// indexes 2 to 6. Contact_Number and Web_Site follow, and the bill icon and the two notice
		/// text columns come last, at indexes 9 to 11.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Contact", @"Street", @"City", @"State_Province", @"Zip_Postal", @"Country_Region", @"Contact_Number", @"Web_Site", @"Bill_Icon", @"Bill_Notice_Title", @"Certify_Notice_Text"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Contact = @"Contact";	
			public const string Street = @"Street";	
			public const string City = @"City";	
			public const string State_Province = @"State_Province";	
			public const string Zip_Postal = @"Zip_Postal";	
			public const string Country_Region = @"Country_Region";	
			public const string Contact_Number = @"Contact_Number";	
			public const string Web_Site = @"Web_Site";	
			public const string Bill_Icon = @"Bill_Icon";	
			public const string Bill_Notice_Title = @"Bill_Notice_Title";	
			public const string Certify_Notice_Text = @"Certify_Notice_Text";
	   }
   }
}
