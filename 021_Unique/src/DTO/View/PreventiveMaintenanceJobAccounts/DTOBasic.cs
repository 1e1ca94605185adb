/*
 * Maps one row of the PreventiveMaintenanceJobAccounts view onto DTOBasic. The row holds a row key
 * and a job key, the account number and type, four charge and funding flags, mail and e-mail
 * delivery preferences, an optional summary-exclusion flag and creation date, ten misc text
 * fields, an exchange rate type and a fiscal year. Every property is bound by name for both the
 * reflection-based mapper and NPoco, so the two attribute strings on each must agree. Query
 * exposes CommonQuery over this type, and Copy duplicates a row.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.PreventiveMaintenanceJobAccounts
{
	[Serializable]
	[TableOrView("PreventiveMaintenanceJobAccounts")]
	[Unique.Lib.NPoco.TableName("PreventiveMaintenanceJobAccounts")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		#region local members
		#endregion
		#region GUID		 
		/// <summary>
		/// Column is fully qualified because both imported namespaces declare an attribute of that
		/// name; an unqualified one would be ambiguous and would not compile.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public  System.Guid GUID {get;set;}
		#endregion
		#region PreventiveMaintenanceJobGUID		 
		[Unique.Utilities.DTO.Reflection.Column("PreventiveMaintenanceJobGUID")]
		[Unique.Lib.NPoco.Column("PreventiveMaintenanceJobGUID")]
		public  System.Guid PreventiveMaintenanceJobGUID {get;set;}
		#endregion
		#region Account_Number		 
		[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
		[Unique.Lib.NPoco.Column("Account_Number")]
		public string AccountNumber {get;set;}
		#endregion
		#region Account_Type		 
		/// <summary>
		/// AccountType is a byte holding 0 to 255; this type attaches no meaning to its values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Account_Type")]
		[Unique.Lib.NPoco.Column("Account_Type")]
		public byte AccountType {get;set;}
		#endregion
		#region Allow_Call_Charges		 
		/// <summary>
		/// The three Allow flags and MissionFunded are plain bool, so each is always true or false
		/// and cannot hold null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Allow_Call_Charges")]
		[Unique.Lib.NPoco.Column("Allow_Call_Charges")]
		public bool AllowCallCharges {get;set;}
		#endregion
		#region Allow_One_Time_Charges		 
		[Unique.Utilities.DTO.Reflection.Column("Allow_One_Time_Charges")]
		[Unique.Lib.NPoco.Column("Allow_One_Time_Charges")]
		public bool AllowOneTimeCharges {get;set;}
		#endregion
		#region Allow_Recurring_Charges		 
		[Unique.Utilities.DTO.Reflection.Column("Allow_Recurring_Charges")]
		[Unique.Lib.NPoco.Column("Allow_Recurring_Charges")]
		public bool AllowRecurringCharges {get;set;}
		#endregion
		#region Mission_Funded		 
		[Unique.Utilities.DTO.Reflection.Column("Mission_Funded")]
		[Unique.Lib.NPoco.Column("Mission_Funded")]
		public bool MissionFunded {get;set;}
		#endregion
		#region Mail_Delivery_Preference		 
		/// <summary>
		/// Mail and e-mail delivery preferences are separate byte columns, each holding 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Mail_Delivery_Preference")]
		[Unique.Lib.NPoco.Column("Mail_Delivery_Preference")]
		public byte MailDeliveryPreference {get;set;}
		#endregion
		#region EMail_Delivery_Preference		 
		[Unique.Utilities.DTO.Reflection.Column("EMail_Delivery_Preference")]
		[Unique.Lib.NPoco.Column("EMail_Delivery_Preference")]
		public byte EMailDeliveryPreference {get;set;}
		#endregion
		#region Exclude_From_Financial_Summary		 
		/// <summary>
		/// Nullable&lt;bool&gt; lets ExcludeFromFinancialSummary hold null as well as true or
		/// false. Readers must test HasValue, or use GetValueOrDefault, which returns false for
		/// null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Exclude_From_Financial_Summary")]
		[Unique.Lib.NPoco.Column("Exclude_From_Financial_Summary")]
		public Nullable<bool> ExcludeFromFinancialSummary {get;set;}
		#endregion
		#region Created_Date		 
		/// <summary>
		/// CreatedDate may be null; reading .Value while it is null throws
		/// InvalidOperationException.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Created_Date")]
		[Unique.Lib.NPoco.Column("Created_Date")]
		public Nullable<DateTime> CreatedDate {get;set;}
		#endregion
		#region Acct_Misc_01		 
		/// <summary>
		/// The ten misc columns use two-digit numbering, Acct_Misc_01 to Acct_Misc_10, so a name
		/// built as "Acct_Misc_" plus an unpadded 1 would not match.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_01")]
		[Unique.Lib.NPoco.Column("Acct_Misc_01")]
		public string AcctMisc01 {get;set;}
		#endregion
		#region Acct_Misc_02		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_02")]
		[Unique.Lib.NPoco.Column("Acct_Misc_02")]
		public string AcctMisc02 {get;set;}
		#endregion
		#region Acct_Misc_03		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_03")]
		[Unique.Lib.NPoco.Column("Acct_Misc_03")]
		public string AcctMisc03 {get;set;}
		#endregion
		#region Acct_Misc_04		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_04")]
		[Unique.Lib.NPoco.Column("Acct_Misc_04")]
		public string AcctMisc04 {get;set;}
		#endregion
		#region Acct_Misc_05		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_05")]
		[Unique.Lib.NPoco.Column("Acct_Misc_05")]
		public string AcctMisc05 {get;set;}
		#endregion
		#region Acct_Misc_06		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_06")]
		[Unique.Lib.NPoco.Column("Acct_Misc_06")]
		public string AcctMisc06 {get;set;}
		#endregion
		#region Acct_Misc_07		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_07")]
		[Unique.Lib.NPoco.Column("Acct_Misc_07")]
		public string AcctMisc07 {get;set;}
		#endregion
		#region Acct_Misc_08		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_08")]
		[Unique.Lib.NPoco.Column("Acct_Misc_08")]
		public string AcctMisc08 {get;set;}
		#endregion
		#region Acct_Misc_09		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_09")]
		[Unique.Lib.NPoco.Column("Acct_Misc_09")]
		public string AcctMisc09 {get;set;}
		#endregion
		#region Acct_Misc_10		 
		[Unique.Utilities.DTO.Reflection.Column("Acct_Misc_10")]
		[Unique.Lib.NPoco.Column("Acct_Misc_10")]
		public string AcctMisc10 {get;set;}
		#endregion
		#region Exchange_Rate_Type		 
		[Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Type")]
		[Unique.Lib.NPoco.Column("Exchange_Rate_Type")]
		public string ExchangeRateType {get;set;}
		#endregion
		#region Fiscal_Year		 
		/// <summary>
		/// FiscalYear is a string, so comparisons are by text: "10" sorts before "9".
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
		[Unique.Lib.NPoco.Column("Fiscal_Year")]
		public string FiscalYear {get;set;}
		#endregion

		/// <summary>
		/// MemberwiseClone copies shallowly, but every field is a value type, a nullable value type
		/// or an immutable string, so the copy and the original can be changed independently.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Query declares nothing itself; its members all come from CommonQuery closed over this
	/// DTOBasic.
	/// </summary>
	public class Query :
		CommonQuery<DTOBasic>	{
	}
}
