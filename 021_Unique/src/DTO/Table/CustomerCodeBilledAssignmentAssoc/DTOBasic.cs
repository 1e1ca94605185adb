/*
 * Maps a CustomerCodeBilledAssignmentAssoc row to a serializable object keyed by GUID. Every
 * mapped property carries both Reflection and NPoco column attributes with the same name. Its
 * billing dates are also exposed through IDateRange. The class also implements
 * IDTOBillAssignAssoc, which matches its SchemaName implementing ISchemaBillAssignAssoc.
 */
using System;
using System.Data.Common;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DateRange;
using Unique.Utilities.BaseClass;

namespace Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc {
	[Serializable]
	[TableOrView("CustomerCodeBilledAssignmentAssoc")]
	[TableName("CustomerCodeBilledAssignmentAssoc"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDateRange<DTOBasic>, IDTOBillAssignAssoc, IDTOBase, GUIDField {
		[Unique.Utilities.DTO.Reflection.Column("GUID"), Lib.NPoco.Column("GUID"), Unique.Utilities.DTO.Reflection.PrimaryKey]
		public Guid GUID {get; set;}
		/// <summary>
		/// A plain byte, so it can never be null and defaults to 0 on a new object.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("ChargeType"), Lib.NPoco.Column("ChargeType")]
		public byte ChargeType {get; set;}
		/// <summary>
		/// SiteGUID, SubscriberGUID and OrganizationGUID are nullable, while CustomerCodeGUID and
		/// BilledAssignmentGUID are not. A new object therefore holds Guid.Empty in those two until
		/// they are set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID"), Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID"), Lib.NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID"), Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID"), Lib.NPoco.Column("CustomerCodeGUID")]
		public Guid CustomerCodeGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID"), Lib.NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date"), Lib.NPoco.Column("Billing_Start_Date")]
		public DateTime? BillingStartDate {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Billing_End_Date"), Lib.NPoco.Column("Billing_End_Date")]
		public DateTime? BillingEndDate {get; set;}
		/// <summary>
		/// The five numbered strings map to columns named with underscores and a trailing digit,
		/// for example Configured_Customer_Code_Miscellaneous_1.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_1"), Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_1")]
		public string ConfiguredCustomerCodeMiscellaneous1 {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_2"), Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_2")]
		public string ConfiguredCustomerCodeMiscellaneous2 {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_3"), Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_3")]
		public string ConfiguredCustomerCodeMiscellaneous3 {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_4"), Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_4")]
		public string ConfiguredCustomerCodeMiscellaneous4 {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_5"), Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_5")]
		public string ConfiguredCustomerCodeMiscellaneous5 {get; set;}
		/// <summary>
		/// When BillingStartDate is null, the interface reads 1 January 1900, so the range start is
		/// never null. A value set through the interface is stored directly in BillingStartDate.
		/// </summary>
		DateTime IDateRange.StartDate {get {return this.BillingStartDate ?? new DateTime(1900,1,1);} set { this.BillingStartDate = value;}}
		/// <summary>
		/// The end passes through unchanged, so a null end remains null.
		/// </summary>
		DateTime? IDateRange.EndDate {get {return this.BillingEndDate;} set { this.BillingEndDate = value;}}
		/// <summary>
		/// Returns a shallow copy. Properties are value types or immutable strings, so edits to the
		/// copy do not reach the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
