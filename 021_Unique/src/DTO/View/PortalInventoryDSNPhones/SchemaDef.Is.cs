#pragma warning disable 1591

namespace Unique.DTO.View.PortalInventoryDSNPhones
{
	public class SchemaDef
	{
		/// <summary>
		/// These are const, so their values are copied into calling code at compile time; after
		/// renaming a column, any assembly that uses these fields must be rebuilt.
		/// </summary>
		public const string TableOrViewName = "PortalInventoryDSNPhones";
		public const string FdGUID = "GUID";
		public const string FdTelephoneNumber = "Telephone_Number";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdCustomerCode = "Customer_Code";
		/// <summary>
		/// The twenty Set_Misc columns follow one pattern, so FdSetMisc7 holds "Set_Misc_7".
		/// </summary>
		public const string FdSetMisc1 = "Set_Misc_1";
		public const string FdSetMisc2 = "Set_Misc_2";
		public const string FdSetMisc3 = "Set_Misc_3";
		public const string FdSetMisc4 = "Set_Misc_4";
		public const string FdSetMisc5 = "Set_Misc_5";
		public const string FdSetMisc6 = "Set_Misc_6";
		public const string FdSetMisc7 = "Set_Misc_7";
		public const string FdSetMisc8 = "Set_Misc_8";
		public const string FdSetMisc9 = "Set_Misc_9";
		public const string FdSetMisc10 = "Set_Misc_10";
		public const string FdSetMisc11 = "Set_Misc_11";
		public const string FdSetMisc12 = "Set_Misc_12";
		public const string FdSetMisc13 = "Set_Misc_13";
		public const string FdSetMisc14 = "Set_Misc_14";
		public const string FdSetMisc15 = "Set_Misc_15";
		public const string FdSetMisc16 = "Set_Misc_16";
		public const string FdSetMisc17 = "Set_Misc_17";
		public const string FdSetMisc18 = "Set_Misc_18";
		public const string FdSetMisc19 = "Set_Misc_19";
		public const string FdSetMisc20 = "Set_Misc_20";
	}
}
#pragma warning restore 1591
