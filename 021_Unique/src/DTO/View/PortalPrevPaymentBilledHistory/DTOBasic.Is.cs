/*
 * Maps the PortalPrevPaymentsBilledHistory view, which is spelled with "Payments" in every string
 * even though the namespace says PrevPayment. SchemaDef lists its five column names, and
 * SchemaName returns them with an optional view prefix. DTOBasic is the row type, tied to those
 * columns by two attribute sets. Query passes DTOBasic to the CommonQuery base and adds nothing.
 */
#pragma warning disable 1591

namespace Unique.DTO.View.PortalPrevPaymentBilledHistory
{
	public class SchemaDef
	{
		/// <summary>
		/// The view name here, the one in SchemaName and the ones in both class attributes are
		/// written out separately, so all of them must stay the same string.
		/// </summary>
		public const string TableOrViewName = "PortalPrevPaymentsBilledHistory";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdReceivedDate = "Received_Date";
		public const string FdAmountReceived = "Amount_Received";
		public const string FdBillFromDate = "Bill_From_Date";
		public const string FdSubscriberGUID = "SubscriberGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName() { return "PortalPrevPaymentsBilledHistory";}
		/// <summary>
		/// FnBillingAccountGUID(true) gives "PortalPrevPaymentsBilledHistory.BillingAccountGUID".
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string fieldname = "BillingAccountGUID";
			if(includeTableName) { fieldname = "PortalPrevPaymentsBilledHistory." +fieldname; }
			return fieldname;
		}
		/// <summary>
		/// Follows the same pattern: FnReceivedDate() returns "Received_Date", and
		/// FnReceivedDate(true) returns "PortalPrevPaymentsBilledHistory.Received_Date".
		/// </summary>
		public string FnReceivedDate(bool includeTableName = false)
		{
			string fieldname = "Received_Date";
			if(includeTableName) { fieldname = "PortalPrevPaymentsBilledHistory." +fieldname; }
			return fieldname;
		}
		public string FnAmountReceived(bool includeTableName = false)
		{
			string fieldname = "Amount_Received";
			if(includeTableName) { fieldname = "PortalPrevPaymentsBilledHistory." +fieldname; }
			return fieldname;
		}
		public string FnBillFromDate(bool includeTableName = false)
		{
			string fieldname = "Bill_From_Date";
			if(includeTableName) { fieldname = "PortalPrevPaymentsBilledHistory." +fieldname; }
			return fieldname;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fieldname = "SubscriberGUID";
			if(includeTableName) { fieldname = "PortalPrevPaymentsBilledHistory." +fieldname; }
			return fieldname;
		}
	}

	/// <summary>
	/// Both dates and both GUIDs are value types, and AmountReceived is a Decimal, so none of the
	/// five properties can hold null; a new object starts with the type defaults.
	/// </summary>
	[System.SerializableAttribute]
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("PortalPrevPaymentsBilledHistory")]
	[Unique.Lib.NPoco.TableName("PortalPrevPaymentsBilledHistory")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public System.Guid BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Received_Date")]
		[Unique.Lib.NPoco.Column("Received_Date")]
		public System.DateTime ReceivedDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Amount_Received")]
		[Unique.Lib.NPoco.Column("Amount_Received")]
		public System.Decimal AmountReceived { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bill_From_Date")]
		[Unique.Lib.NPoco.Column("Bill_From_Date")]
		public System.DateTime BillFromDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Guid SubscriberGUID { get; set; }

		/// <summary>
		/// This shallow copy is still independent of the original, because every field is a value
		/// type.
		/// </summary>
		public DTOBasic Copy() 
		{
			return (DTOBasic) this.MemberwiseClone();
		}

	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}
}
#pragma warning restore 1591
