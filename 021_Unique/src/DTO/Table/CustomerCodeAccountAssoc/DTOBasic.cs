/*
 * Maps a CustomerCodeAccountAssoc row to a serializable object keyed by GUID. Every mapped
 * property has matching Reflection and NPoco column attributes. The billing dates are also exposed
 * through IDateRange, so date-range code can read and set them without knowing the column names.
 */
using System;
using System.Data.Common;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DateRange;
using Unique.Utilities.BaseClass;

namespace Unique.DTO.Table.CustomerCodeAccountAssoc {
	[Serializable]
	[TableOrView("CustomerCodeAccountAssoc")]
	[TableName("CustomerCodeAccountAssoc"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDateRange<DTOBasic>, IDTOBase, GUIDField {
		[Unique.Utilities.DTO.Reflection.Column("GUID"), Lib.NPoco.Column("GUID"), Unique.Utilities.DTO.Reflection.PrimaryKey]
		public Guid GUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID"), Lib.NPoco.Column("CustomerCodeGUID")]
		public Guid CustomerCodeGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Customer_Account_Status"), Lib.NPoco.Column("Customer_Account_Status")]
		public byte CustomerAccountStatus {get; set;}
		/// <summary>
		/// Nullable, so a row with no sequence keeps null rather than 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Billing_Sequence"), Lib.NPoco.Column("Billing_Sequence")]
		public int? BillingSequence {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID"), Lib.NPoco.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date"), Lib.NPoco.Column("Billing_Start_Date")]
		public DateTime? BillingStartDate {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Billing_End_Date"), Lib.NPoco.Column("Billing_End_Date")]
		public DateTime? BillingEndDate {get; set;}
		/// <summary>
		/// A null BillingStartDate reads as 1 January 1900, so the interface start is never null.
		/// Setting it through the interface always stores a non-null date, while a stored null
		/// stays null until set.
		/// </summary>
		DateTime IDateRange.StartDate {get {return this.BillingStartDate ?? new DateTime(1900,1,1);} set { this.BillingStartDate = value;}}
		/// <summary>
		/// The end passes through unchanged, so a null end stays null.
		/// </summary>
		DateTime? IDateRange.EndDate {get {return this.BillingEndDate;} set { this.BillingEndDate = value;}}
		/// <summary>
		/// Returns a shallow copy. All properties are value types, so changing the copy leaves the
		/// original unaffected.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
