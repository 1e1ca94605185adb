/*
 * Names the ConfiguredItemByAccount table and its seventeen columns, as an ordered array and as
 * matching named constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfiguredItemByAccount
	{
		public const string TableName = "ConfiguredItemByAccount";

		/// <summary>
		/// Fields.Length is 17; GUID is Fields[0] and Customer_Code is Fields[16]. Name columns and
		/// their GUID columns are listed apart: Site is at index 6 but SiteGUID at 13, and
		/// Organization_Name is at 7 but OrganizationGUID at 14.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Item_Number_or_Name", "Item_Type", "Item_Delete_Date", "Account_Number", "Account_Type", "Site", "Organization_Name", "Organization_Path", "Billing_Start_Date", "Billing_End_Date", "Charge_Type", "BillingAccountGuid", "SiteGUID", "OrganizationGUID", "ItemTypeValue", "Customer_Code" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Item_Type = "Item_Type";
			public const string Item_Delete_Date = "Item_Delete_Date";
			public const string Account_Number = "Account_Number";
			public const string Account_Type = "Account_Type";
			public const string Site = "Site";
			public const string Organization_Name = "Organization_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Billing_Start_Date = "Billing_Start_Date";
			public const string Billing_End_Date = "Billing_End_Date";
			public const string Charge_Type = "Charge_Type";
			/// <summary>
			/// Spelled BillingAccountGuid with a lower-case suffix, unlike SiteGUID; the constant
			/// keeps that spelling exactly.
			/// </summary>
			public const string BillingAccountGuid = "BillingAccountGuid";
			public const string SiteGUID = "SiteGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string ItemTypeValue = "ItemTypeValue";
			public const string Customer_Code = "Customer_Code";
		}
	}
}
