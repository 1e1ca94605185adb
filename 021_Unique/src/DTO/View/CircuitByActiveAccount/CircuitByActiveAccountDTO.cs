/*
 * Maps each row of the CircuitByActiveAccount view to a DTOBasic object with one property per
 * column. Each property carries two attributes with the same view column name: an unqualified
 * Column attribute from the imported Unique namespaces and an NPoco.Column attribute from the
 * aliased NPoco library. DTOBasic implements the IDTOBase and GUIDField interfaces from
 * CoreBase.DTO and offers a Copy method. Query closes the generic CommonQuery type over DTOBasic.
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco=Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using GUNL=Unique.DTO.View.CircuitByActiveAccount;



namespace Unique.DTO.View.CircuitByActiveAccount{
	/// <summary>
	/// Serializable lets the object pass through .NET runtime serialization. TableOrView and
	/// NPoco.TableName must both name the same view. ExplicitColumns makes NPoco map only
	/// properties marked with NPoco.Column, so NPoco ignores a new property that lacks that
	/// attribute.
	/// </summary>
	[Serializable()]
	[TableOrView("CircuitByActiveAccount")]
	[NPoco.TableName("CircuitByActiveAccount")]
	[NPoco.ExplicitColumns]
	public class DTOBasic:CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField{

		/// <summary>
		/// This is a non-nullable Guid, unlike OrganizationGUID, SubscriberGUID and TCOGuid further
		/// down.
		/// </summary>
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID {get;set;}
		[Column("Circuit_Name")]
		[NPoco.Column("Circuit_Name")]
		public string CircuitName {get;set;}
		[Column("Circuit_Type")]
		[NPoco.Column("Circuit_Type")]
		public string CircuitType {get;set;}
		[Column("Site")]
		[NPoco.Column("Site")]
		public string Site {get;set;}
		/// <summary>
		/// Property names are the column names with the underscores removed and the casing kept, so
		/// "Account_Number_for_One_Time_Charges" becomes AccountNumberforOneTimeCharges. The column
		/// string in the attributes is what ties the property to the view, not the property name.
		/// </summary>
		[Column("Account_Number_for_One_Time_Charges")]
		[NPoco.Column("Account_Number_for_One_Time_Charges")]
		public string AccountNumberforOneTimeCharges {get;set;}
		[Column("Organization_for_One_Time_Charges")]
		[NPoco.Column("Organization_for_One_Time_Charges")]
		public string OrganizationforOneTimeCharges {get;set;}
		/// <summary>
		/// The four billing date columns use Nullable&lt;DateTime&gt;, so a missing start or end
		/// date reads as null rather than as a default date.
		/// </summary>
		[Column("Billing_Start_Date_for_One_Time_Charges")]
		[NPoco.Column("Billing_Start_Date_for_One_Time_Charges")]
		public Nullable<DateTime> BillingStartDateforOneTimeCharges {get;set;}
		[Column("Billing_End_Date_for_One_Time_Charges")]
		[NPoco.Column("Billing_End_Date_for_One_Time_Charges")]
		public Nullable<DateTime> BillingEndDateforOneTimeCharges {get;set;}
		[Column("Account_Number_for_Recurring_Charges")]
		[NPoco.Column("Account_Number_for_Recurring_Charges")]
		public string AccountNumberforRecurringCharges {get;set;}
		[Column("Organization_for_Recurring_Charges")]
		[NPoco.Column("Organization_for_Recurring_Charges")]
		public string OrganizationforRecurringCharges {get;set;}
		[Column("Billing_Start_Date_for_Recurring_Charges")]
		[NPoco.Column("Billing_Start_Date_for_Recurring_Charges")]
		public Nullable<DateTime> BillingStartDateforRecurringCharges {get;set;}
		[Column("Billing_End_Date_for_Recurring_Charges")]
		[NPoco.Column("Billing_End_Date_for_Recurring_Charges")]
		public Nullable<DateTime> BillingEndDateforRecurringCharges {get;set;}
		/// <summary>
		/// CircuitTypeGUID and SiteGUID are plain Guids, so they always hold a value on the object,
		/// which is Guid.Empty if never set.
		/// </summary>
		[Column("CircuitTypeGUID")]
		[NPoco.Column("CircuitTypeGUID")]
		public Guid CircuitTypeGUID {get;set;}
		[Column("SiteGUID")]
		[NPoco.Column("SiteGUID")]
		public Guid SiteGUID {get;set;}
		/// <summary>
		/// These three identifiers are Nullable&lt;Guid&gt;. Test HasValue before reading Value,
		/// which throws InvalidOperationException when there is no value.
		/// </summary>
		[Column("OrganizationGUID")]
		[NPoco.Column("OrganizationGUID")]
		public Nullable<Guid> OrganizationGUID {get;set;}
		[Column("SubscriberGUID")]
		[NPoco.Column("SubscriberGUID")]
		public Nullable<Guid> SubscriberGUID {get;set;}
		[Column("TCOGuid")]
		[NPoco.Column("TCOGuid")]
		public Nullable<Guid> TCOGuid {get;set;}
		[Column("Circuit_Description")]
		[NPoco.Column("Circuit_Description")]
		public string CircuitDescription {get;set;}
		/// <summary>
		/// Int16 holds -32768 to 32767; a view value outside that range cannot be stored here.
		/// </summary>
		[Column("Default_Needed_Paths")]
		[NPoco.Column("Default_Needed_Paths")]
		public Int16 DefaultNeededPaths {get;set;}
		[Column("Trouble_Restoration_Priority")]
		[NPoco.Column("Trouble_Restoration_Priority")]
		public string TroubleRestorationPriority {get;set;}
		[Column("Bandwidth")]
		[NPoco.Column("Bandwidth")]
		public string Bandwidth {get;set;}
		/// <summary>
		/// The Circuit_Misc_1 to Circuit_Misc_40 columns are all strings and differ only in their
		/// numeric suffix.
		/// </summary>
		[Column("Circuit_Misc_1")]
		[NPoco.Column("Circuit_Misc_1")]
		public string CircuitMisc1 {get;set;}
		[Column("Circuit_Misc_2")]
		[NPoco.Column("Circuit_Misc_2")]
		public string CircuitMisc2 {get;set;}
		[Column("Circuit_Misc_3")]
		[NPoco.Column("Circuit_Misc_3")]
		public string CircuitMisc3 {get;set;}
		[Column("Circuit_Misc_4")]
		[NPoco.Column("Circuit_Misc_4")]
		public string CircuitMisc4 {get;set;}
		[Column("Circuit_Misc_5")]
		[NPoco.Column("Circuit_Misc_5")]
		public string CircuitMisc5 {get;set;}
		[Column("Circuit_Misc_6")]
		[NPoco.Column("Circuit_Misc_6")]
		public string CircuitMisc6 {get;set;}
		[Column("Circuit_Misc_7")]
		[NPoco.Column("Circuit_Misc_7")]
		public string CircuitMisc7 {get;set;}
		[Column("Circuit_Misc_8")]
		[NPoco.Column("Circuit_Misc_8")]
		public string CircuitMisc8 {get;set;}
		[Column("Circuit_Misc_9")]
		[NPoco.Column("Circuit_Misc_9")]
		public string CircuitMisc9 {get;set;}
		[Column("Circuit_Misc_10")]
		[NPoco.Column("Circuit_Misc_10")]
		public string CircuitMisc10 {get;set;}
		/// <summary>
		/// Official and Notes sit inside the misc sequence, after Circuit_Misc_10 and
		/// Circuit_Misc_20; the SchemaName methods follow the same order.
		/// </summary>
		[Column("Official")]
		[NPoco.Column("Official")]
		public bool Official {get;set;}
		[Column("Circuit_Misc_11")]
		[NPoco.Column("Circuit_Misc_11")]
		public string CircuitMisc11 {get;set;}
		[Column("Circuit_Misc_12")]
		[NPoco.Column("Circuit_Misc_12")]
		public string CircuitMisc12 {get;set;}
		[Column("Circuit_Misc_13")]
		[NPoco.Column("Circuit_Misc_13")]
		public string CircuitMisc13 {get;set;}
		[Column("Circuit_Misc_14")]
		[NPoco.Column("Circuit_Misc_14")]
		public string CircuitMisc14 {get;set;}
		[Column("Circuit_Misc_15")]
		[NPoco.Column("Circuit_Misc_15")]
		public string CircuitMisc15 {get;set;}
		[Column("Circuit_Misc_16")]
		[NPoco.Column("Circuit_Misc_16")]
		public string CircuitMisc16 {get;set;}
		[Column("Circuit_Misc_17")]
		[NPoco.Column("Circuit_Misc_17")]
		public string CircuitMisc17 {get;set;}
		[Column("Circuit_Misc_18")]
		[NPoco.Column("Circuit_Misc_18")]
		public string CircuitMisc18 {get;set;}
		[Column("Circuit_Misc_19")]
		[NPoco.Column("Circuit_Misc_19")]
		public string CircuitMisc19 {get;set;}
		[Column("Circuit_Misc_20")]
		[NPoco.Column("Circuit_Misc_20")]
		public string CircuitMisc20 {get;set;}
		[Column("Notes")]
		[NPoco.Column("Notes")]
		public string Notes {get;set;}
		[Column("Circuit_Misc_21")]
		[NPoco.Column("Circuit_Misc_21")]
		public string CircuitMisc21 {get;set;}
		[Column("Circuit_Misc_22")]
		[NPoco.Column("Circuit_Misc_22")]
		public string CircuitMisc22 {get;set;}
		[Column("Circuit_Misc_23")]
		[NPoco.Column("Circuit_Misc_23")]
		public string CircuitMisc23 {get;set;}
		[Column("Circuit_Misc_24")]
		[NPoco.Column("Circuit_Misc_24")]
		public string CircuitMisc24 {get;set;}
		[Column("Circuit_Misc_25")]
		[NPoco.Column("Circuit_Misc_25")]
		public string CircuitMisc25 {get;set;}
		[Column("Circuit_Misc_26")]
		[NPoco.Column("Circuit_Misc_26")]
		public string CircuitMisc26 {get;set;}
		[Column("Circuit_Misc_27")]
		[NPoco.Column("Circuit_Misc_27")]
		public string CircuitMisc27 {get;set;}
		[Column("Circuit_Misc_28")]
		[NPoco.Column("Circuit_Misc_28")]
		public string CircuitMisc28 {get;set;}
		[Column("Circuit_Misc_29")]
		[NPoco.Column("Circuit_Misc_29")]
		public string CircuitMisc29 {get;set;}
		[Column("Circuit_Misc_30")]
		[NPoco.Column("Circuit_Misc_30")]
		public string CircuitMisc30 {get;set;}
		[Column("Circuit_Misc_31")]
		[NPoco.Column("Circuit_Misc_31")]
		public string CircuitMisc31 {get;set;}
		[Column("Circuit_Misc_32")]
		[NPoco.Column("Circuit_Misc_32")]
		public string CircuitMisc32 {get;set;}
		[Column("Circuit_Misc_33")]
		[NPoco.Column("Circuit_Misc_33")]
		public string CircuitMisc33 {get;set;}
		[Column("Circuit_Misc_34")]
		[NPoco.Column("Circuit_Misc_34")]
		public string CircuitMisc34 {get;set;}
		[Column("Circuit_Misc_35")]
		[NPoco.Column("Circuit_Misc_35")]
		public string CircuitMisc35 {get;set;}
		[Column("Circuit_Misc_36")]
		[NPoco.Column("Circuit_Misc_36")]
		public string CircuitMisc36 {get;set;}
		[Column("Circuit_Misc_37")]
		[NPoco.Column("Circuit_Misc_37")]
		public string CircuitMisc37 {get;set;}
		[Column("Circuit_Misc_38")]
		[NPoco.Column("Circuit_Misc_38")]
		public string CircuitMisc38 {get;set;}
		[Column("Circuit_Misc_39")]
		[NPoco.Column("Circuit_Misc_39")]
		public string CircuitMisc39 {get;set;}
		[Column("Circuit_Misc_40")]
		[NPoco.Column("Circuit_Misc_40")]
		public string CircuitMisc40 {get;set;}

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value
		/// type or an immutable string, so setting properties on the copy leaves the original
		/// unchanged.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic)MemberwiseClone();
		}
	}

	/// <summary>
	/// Closes CommonQuery over DTOBasic and adds no members of its own.
	/// </summary>
	public class Query:Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>{
	}
}
