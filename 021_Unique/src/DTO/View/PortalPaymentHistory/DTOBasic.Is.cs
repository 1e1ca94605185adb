/*
 * Describes the PortalPaymentHistory view for name lookup and for row mapping. SchemaDef holds the
 * column names as constants. SchemaName returns them with or without the view prefix. DTOBasic
 * carries one row, and each property is tied to its column by two attributes. Unlike the other row
 * types in this set, it also implements GUIDField and has a Guid GUID property. Query only binds
 * the shared CommonQuery base to this DTOBasic.
 */
#pragma warning disable 1591

namespace Unique.DTO.View.PortalPaymentHistory
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortalPaymentHistory";
		/// <summary>
		/// Constant values are compiled into the code that reads them, so a renamed column requires
		/// rebuilding every assembly that uses these fields.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdPaymentType = "Payment_Type";
		public const string FdReceivedDate = "Received_Date";
		public const string FdAmountReceived = "Amount_Received";
		public const string FdCheckNumber = "Check_Number";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdFiscalYear = "Fiscal_Year";
	}

	public class SchemaName
	{
		public string TableOrViewName() { return "PortalPaymentHistory";}
		/// <summary>
		/// Returns "GUID", or "PortalPaymentHistory.GUID" when includeTableName is true. The
		/// prefixed form shows which source a column belongs to when several sources in one SQL
		/// statement share a column name.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldname = "GUID";
			if(includeTableName) { fieldname = "PortalPaymentHistory." +fieldname; }
			return fieldname;
		}
		public string FnAccountNumber(bool includeTableName = false)
		{
			string fieldname = "Account_Number";
			if(includeTableName) { fieldname = "PortalPaymentHistory." +fieldname; }
			return fieldname;
		}
		public string FnPaymentType(bool includeTableName = false)
		{
			string fieldname = "Payment_Type";
			if(includeTableName) { fieldname = "PortalPaymentHistory." +fieldname; }
			return fieldname;
		}
		public string FnReceivedDate(bool includeTableName = false)
		{
			string fieldname = "Received_Date";
			if(includeTableName) { fieldname = "PortalPaymentHistory." +fieldname; }
			return fieldname;
		}
		public string FnAmountReceived(bool includeTableName = false)
		{
			string fieldname = "Amount_Received";
			if(includeTableName) { fieldname = "PortalPaymentHistory." +fieldname; }
			return fieldname;
		}
		public string FnCheckNumber(bool includeTableName = false)
		{
			string fieldname = "Check_Number";
			if(includeTableName) { fieldname = "PortalPaymentHistory." +fieldname; }
			return fieldname;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fieldname = "SubscriberGUID";
			if(includeTableName) { fieldname = "PortalPaymentHistory." +fieldname; }
			return fieldname;
		}
		public string FnFiscalYear(bool includeTableName = false)
		{
			string fieldname = "Fiscal_Year";
			if(includeTableName) { fieldname = "PortalPaymentHistory." +fieldname; }
			return fieldname;
		}
	}

	/// <summary>
	/// Property names drop the underscores of the column names, so AccountNumber maps to
	/// "Account_Number". The column each property maps to comes from its attribute strings, not
	/// from the property name, so those strings must keep matching the view.
	/// </summary>
	[System.SerializableAttribute]
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("PortalPaymentHistory")]
	[Unique.Lib.NPoco.TableName("PortalPaymentHistory")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
		[Unique.Lib.NPoco.Column("Account_Number")]
		public System.String AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Payment_Type")]
		[Unique.Lib.NPoco.Column("Payment_Type")]
		public System.String PaymentType { get; set; }
		/// <summary>
		/// ReceivedDate is a non-nullable DateTime, so an object built in code holds
		/// DateTime.MinValue here until the property is set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Received_Date")]
		[Unique.Lib.NPoco.Column("Received_Date")]
		public System.DateTime ReceivedDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Amount_Received")]
		[Unique.Lib.NPoco.Column("Amount_Received")]
		public System.Decimal AmountReceived { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Check_Number")]
		[Unique.Lib.NPoco.Column("Check_Number")]
		public System.String CheckNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Guid SubscriberGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year")]
		[Unique.Lib.NPoco.Column("Fiscal_Year")]
		public System.String FiscalYear { get; set; }

		/// <summary>
		/// Makes a shallow copy with MemberwiseClone. Since every field is a string or a value
		/// type, changing the copy leaves the original untouched.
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
