using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingAccountFunding
{
	/// <summary>
	/// Contains static properties of database schema such as TableName, columns name
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Each value must equal the database name exactly, because the NPoco and reflection
		/// attributes on DTOBasic read these constants. As consts they are inlined into referencing
		/// assemblies, so a change needs those assemblies rebuilt too.
		/// </summary>
		public const string TableOrViewName = "BillingAccountFunding";
		public const string FdGUID = "GUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		/// <summary>
		/// The value is "UserGuid", with different casing from the other "GUID" columns. It must
		/// stay exactly as the column is named.
		/// </summary>
		public const string FdUserGuid = "UserGuid";
		public const string FdPaymentTypeGUID = "Payment_Type_GUID";
		public const string FdPaymentMethodGUID = "Payment_Method_GUID";
		public const string FdPaymentLocationGUID = "Payment_Location_GUID";
		public const string FdReceiptNumber = "Receipt_Number";
		public const string FdReceivedDate = "Received_Date";
		public const string FdAmountDue = "Amount_Due";
		public const string FdAmountSubmitted = "Amount_Submitted";
		public const string FdChangeGiven = "Change_Given";
		public const string FdNetPayment = "Net_Payment";
		public const string FdCheckNumber = "Check_Number";
		public const string FdCheckStatus = "Check_Status";
		public const string FdFiscalYear = "Fiscal_Year";
		public const string FdNote = "Note";
	}
	
	/// <summary>
	/// Contains db schema strings to be use on dynamic SQL building.<br />
	/// The var name of this class will be the actual query alias, you can change by your own liking, for example: Cls.SchemaName.XXXXXXXX = "NewTblName"
	/// </summary>
	public class SchemaName
	{
	   /// <summary>
		/// Table or view name
		/// </summary>
		/// <returns>Returns the table or view name: 'BillingAccountFunding'</returns>
		public string TableOrViewName()
		{
			// This always returns the SchemaDef table name. Every prefixed column string from this
			// class uses it, so no alias is applied here.
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// BillingAccountFunding.GUID column string.  <br />
		/// Will return as GUID or BillingAccountFunding.GUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.BillingAccountGUID column string.  <br />
		/// Will return as BillingAccountGUID or BillingAccountFunding.BillingAccountGUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBillingAccountGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.BilledHistoryGUID column string.  <br />
		/// Will return as BilledHistoryGUID or BillingAccountFunding.BilledHistoryGUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBilledHistoryGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.UserGuid column string.  <br />
		/// Will return as UserGuid or BillingAccountFunding.UserGuid.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnUserGuid(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdUserGuid;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Payment_Type_GUID column string.  <br />
		/// Will return as Payment_Type_GUID or BillingAccountFunding.Payment_Type_GUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnPaymentTypeGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPaymentTypeGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Payment_Method_GUID column string.  <br />
		/// Will return as Payment_Method_GUID or BillingAccountFunding.Payment_Method_GUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnPaymentMethodGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPaymentMethodGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Payment_Location_GUID column string.  <br />
		/// Will return as Payment_Location_GUID or BillingAccountFunding.Payment_Location_GUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnPaymentLocationGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPaymentLocationGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Receipt_Number column string.  <br />
		/// Will return as Receipt_Number or BillingAccountFunding.Receipt_Number.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnReceiptNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdReceiptNumber;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Received_Date column string.  <br />
		/// Will return as Received_Date or BillingAccountFunding.Received_Date.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnReceivedDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdReceivedDate;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Amount_Due column string.  <br />
		/// Will return as Amount_Due or BillingAccountFunding.Amount_Due.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnAmountDue(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAmountDue;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Amount_Submitted column string.  <br />
		/// Will return as Amount_Submitted or BillingAccountFunding.Amount_Submitted.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnAmountSubmitted(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAmountSubmitted;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Change_Given column string.  <br />
		/// Will return as Change_Given or BillingAccountFunding.Change_Given.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnChangeGiven(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdChangeGiven;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Net_Payment column string.  <br />
		/// Will return as Net_Payment or BillingAccountFunding.Net_Payment.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnNetPayment(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdNetPayment;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Check_Number column string.  <br />
		/// Will return as Check_Number or BillingAccountFunding.Check_Number.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnCheckNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdCheckNumber;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Check_Status column string.  <br />
		/// Will return as Check_Status or BillingAccountFunding.Check_Status.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnCheckStatus(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdCheckStatus;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Fiscal_Year column string.  <br />
		/// Will return as Fiscal_Year or BillingAccountFunding.Fiscal_Year.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnFiscalYear(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdFiscalYear;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingAccountFunding.Note column string.  <br />
		/// Will return as Note or BillingAccountFunding.Note.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnNote(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdNote;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}
	}

	/// <summary>
	/// DTO class
	/// </summary>
	[Serializable]
	[DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[PrimaryKey(SchemaDef.FdGUID)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Only properties with [Column] are mapped because of [ExplicitColumns]. GUID is the key
		/// and is non-nullable, so a record that was never set holds Guid.Empty.
		/// </summary>
		[DTOReflection.PrimaryKey]
		[DTOReflection.Column(SchemaDef.FdGUID)]
		[Column(SchemaDef.FdGUID)]
		/// <summary>
		/// Column GUID - uniqueidentifier
		/// </summary>
		public Guid GUID { get; set; }

		/// <summary>
		/// This property is non-nullable, unlike BilledHistoryGUID below. Every record carries a
		/// billing account GUID, and Guid.Empty is what an unassigned one holds.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdBillingAccountGUID)]
		[Column(SchemaDef.FdBillingAccountGUID)]
		/// <summary>
		/// Column BillingAccountGUID - uniqueidentifier
		/// </summary>
		public Guid BillingAccountGUID { get; set; }

		/// <summary>
		/// This property is nullable. IsMatch treats null and Guid.Empty as different values.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdBilledHistoryGUID)]
		[Column(SchemaDef.FdBilledHistoryGUID)]
		/// <summary>
		/// Column BilledHistoryGUID - uniqueidentifier
		/// </summary>
		public Guid? BilledHistoryGUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdUserGuid)]
		[Column(SchemaDef.FdUserGuid)]
		/// <summary>
		/// Column UserGuid - uniqueidentifier
		/// </summary>
		public Guid? UserGuid { get; set; }

		[DTOReflection.Column(SchemaDef.FdPaymentTypeGUID)]
		[Column(SchemaDef.FdPaymentTypeGUID)]
		/// <summary>
		/// Column Payment_Type_GUID - uniqueidentifier
		/// </summary>
		public Guid? PaymentTypeGUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdPaymentMethodGUID)]
		[Column(SchemaDef.FdPaymentMethodGUID)]
		/// <summary>
		/// Column Payment_Method_GUID - uniqueidentifier
		/// </summary>
		public Guid? PaymentMethodGUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdPaymentLocationGUID)]
		[Column(SchemaDef.FdPaymentLocationGUID)]
		/// <summary>
		/// Column Payment_Location_GUID - uniqueidentifier
		/// </summary>
		public Guid? PaymentLocationGUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdReceiptNumber)]
		[Column(SchemaDef.FdReceiptNumber)]
		/// <summary>
		/// Column Receipt_Number - nvarchar
		/// </summary>
		public string ReceiptNumber { get; set; }

		/// <summary>
		/// This property is non-nullable, so a new record holds DateTime.MinValue until it is
		/// assigned.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdReceivedDate)]
		[Column(SchemaDef.FdReceivedDate)]
		/// <summary>
		/// Column Received_Date - datetime
		/// </summary>
		public DateTime ReceivedDate { get; set; }

		/// <summary>
		/// SQL money maps to decimal, which holds its four decimal places exactly. The property is
		/// nullable, so a null amount is distinct from 0.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdAmountDue)]
		[Column(SchemaDef.FdAmountDue)]
		/// <summary>
		/// Column Amount_Due - money
		/// </summary>
		public decimal? AmountDue { get; set; }

		[DTOReflection.Column(SchemaDef.FdAmountSubmitted)]
		[Column(SchemaDef.FdAmountSubmitted)]
		/// <summary>
		/// Column Amount_Submitted - money
		/// </summary>
		public decimal? AmountSubmitted { get; set; }

		[DTOReflection.Column(SchemaDef.FdChangeGiven)]
		[Column(SchemaDef.FdChangeGiven)]
		/// <summary>
		/// Column Change_Given - money
		/// </summary>
		public decimal? ChangeGiven { get; set; }

		/// <summary>
		/// Unlike the other amounts, Net_Payment is non-nullable. It defaults to 0 on a new record,
		/// so an unset value cannot be told apart from a zero payment.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdNetPayment)]
		[Column(SchemaDef.FdNetPayment)]
		/// <summary>
		/// Column Net_Payment - money
		/// </summary>
		public decimal NetPayment { get; set; }

		[DTOReflection.Column(SchemaDef.FdCheckNumber)]
		[Column(SchemaDef.FdCheckNumber)]
		/// <summary>
		/// Column Check_Number - nvarchar
		/// </summary>
		public string CheckNumber { get; set; }

		/// <summary>
		/// This is a raw tinyint value in the range 0 to 255, or null. Its meanings are not defined
		/// in this class.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdCheckStatus)]
		[Column(SchemaDef.FdCheckStatus)]
		/// <summary>
		/// Column Check_Status - tinyint
		/// </summary>
		public byte? CheckStatus { get; set; }

		[DTOReflection.Column(SchemaDef.FdFiscalYear)]
		[Column(SchemaDef.FdFiscalYear)]
		/// <summary>
		/// Column Fiscal_Year - int
		/// </summary>
		public int? FiscalYear { get; set; }

		[DTOReflection.Column(SchemaDef.FdNote)]
		[Column(SchemaDef.FdNote)]
		/// <summary>
		/// Column Note - nvarchar
		/// </summary>
		public string Note { get; set; }

		/// <summary>
		/// Returns a shallow copy of this record
		/// </summary>
		public DTOBasic Copy()
		{
			// This is a shallow copy. All properties are value types or immutable strings, so the
			// original and the copy share no mutable state.
			return (DTOBasic)MemberwiseClone();
		}
	}
}
