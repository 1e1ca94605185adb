/*
 * Holds compile-time constant strings naming the BilledAssnGeneralDropUnofficial view and each of
 * its columns, so queries can use one spelling instead of repeated literals. Because these are
 * const fields, each value is copied into calling assemblies when they compile, so renaming a
 * column here only reaches callers after they are rebuilt.
 */
namespace Unique.DTO.View.BilledAssnGeneralDropUnofficial {
	using Utilities.DTO.Reflection;
	using Lib.NPoco;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.CoreBase.DTO;
	using static Utilities.Serialize;
	
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssnGeneralDropUnofficial";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		/// <summary>
		/// Fd values keep the database spelling with underscores, so FdAccountNumber is
		/// "Account_Number", not the property-style "AccountNumber".
		/// </summary>
		public const string FdAccountNumber = "Account_Number";
		public const string FdSubscriberName = "Subscriber_Name";
		public const string FdOrganization = "Organization";
		public const string FdAllowCallCharges = "Allow_Call_Charges";
		public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
		public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
		public const string FdOfficial = "Official";
		/// <summary>
		/// The ten misc columns use zero-padded two-digit suffixes, 01 through 10, and string
		/// matching on them must keep the leading zero.
		/// </summary>
		public const string FdAcctMisc01 = "Acct_Misc_01";
		public const string FdAcctMisc02 = "Acct_Misc_02";
		public const string FdAcctMisc03 = "Acct_Misc_03";
		public const string FdAcctMisc04 = "Acct_Misc_04";
		public const string FdAcctMisc05 = "Acct_Misc_05";
		public const string FdAcctMisc06 = "Acct_Misc_06";
		public const string FdAcctMisc07 = "Acct_Misc_07";
		public const string FdAcctMisc08 = "Acct_Misc_08";
		public const string FdAcctMisc09 = "Acct_Misc_09";
		public const string FdAcctMisc10 = "Acct_Misc_10";
	}
}
