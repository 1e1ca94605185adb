/*
 * Names the CiscoAccountingView table and its thirteen columns as constant strings, and Fields
 * lists those thirteen in declaration order for code that needs every column at once. Only names
 * are held here; no query or row data passes through the class.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoAccountingView
   {
		#region Table Name

		public const string TableName = "CiscoAccountingView";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Directory_Number = "Directory_Number";
			public const string Organization_Name = "Organization_Name";
			public const string Account_Number = "Account_Number";
			public const string Site = "Site";
			/// <summary>
			/// The billing start and end dates are two separate columns, kept next to each other in
			/// Fields at positions 5 and 6.
			/// </summary>
			public const string Billing_Start_Date = "Billing_Start_Date";
			public const string Billing_End_Date = "Billing_End_Date";
			public const string Switch_Name = "Switch_Name";
			public const string MAC_Address = "MAC_Address";
			public const string Phone_Model = "Phone_Model";
			public const string Phone_Template = "Phone_Template";
			public const string End_User = "End_User";
			public const string Button_Number = "Button_Number";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.Directory_Number, 
											Field.Organization_Name, 
											Field.Account_Number, 
											Field.Site, 
											Field.Billing_Start_Date, 
											Field.Billing_End_Date, 
											Field.Switch_Name, 
											Field.MAC_Address, 
											Field.Phone_Model, 
											Field.Phone_Template, 
											Field.End_User, 
											Field.Button_Number
										};

		#endregion


	}
}
#pragma warning restore 1591
