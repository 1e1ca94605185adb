/*
 * Maps DynamicBillingInvoiceDiscrepancies rows in three parts: SchemaDef holds the table and
 * column names as constants, SchemaName returns the same names from methods that can prefix the
 * table name, and DTOBasic is the row object whose attributes tie each property to its column. The
 * table name on DTOBasic comes from SchemaDef. SchemaName and the column attributes repeat the
 * names as their own literals, so a renamed column must be changed in all three places. Query in
 * this namespace builds criteria over this DTOBasic.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.DynamicBillingInvoiceDiscrepancies
{
	#region SchemaDef
	/// <summary>
	/// Constants can be used as attribute arguments, which is why DTOBasic takes its table name
	/// from here rather than from SchemaName.
	/// </summary>
	public class SchemaDef {
	   public const string TableOrViewName = "DynamicBillingInvoiceDiscrepancies";
	   /// <summary>
	   /// Each Fd constant is the exact column name, with underscores, and matches the string in
	   /// the corresponding Column attributes below.
	   /// </summary>
	   public const string FdGUID = "GUID";
	   public const string FdVendorName = "Vendor_Name";
	   public const string FdInvoiceNumber = "Invoice_Number";
	   public const string FdInvoiceDate = "Invoice_Date";
	   public const string FdPaymentDueDate = "Payment_Due_Date";
	   public const string FdCustomerNumber = "Customer_Number";
	   public const string FdTotalInvoiceAmount = "Total_Invoice_Amount";
	   public const string FdDiscrepancyTransferAmount = "Discrepancy_Transfer_Amount";
	   public const string FdForeignCurrencyTotalInvoiceAmount = "Foreign_Currency_Total_Invoice_Amount";
	   public const string FdForeignCurrencyDiscrepancyTransferAmount = "Foreign_Currency_Discrepancy_Transfer_Amount";
	   public const string FdBillingRunGUID = "BillingRunGUID";
	   public const string FdVendorGUID = "VendorGUID";
	}
	#endregion SchemaDef

	#region SchemaName

	/// <summary>
	/// These are instance methods rather than constants, so a caller needs a SchemaName object.
	/// Each Fn method differs from the next only in its column literal.
	/// </summary>
	public class SchemaName {
		#region Method TableOrViewName()
		/// <summary>
		/// Returns the bare table or view name, the same text as SchemaDef.TableOrViewName and the
		/// prefix the Fn methods use.
		/// </summary>
		public string TableOrViewName() {
			return "DynamicBillingInvoiceDiscrepancies";
		}
		#endregion Method TableOrViewName()

		#region Method FnGUID
		/// <summary>
		/// With the default false the bare column name comes back, here GUID. With true the table
		/// name and a dot go in front, giving DynamicBillingInvoiceDiscrepancies.GUID, which keeps
		/// the column unambiguous in SQL that joins another source with its own GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false) {
			string fName = "GUID";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnGUID

		#region Method FnVendorName
		public string FnVendorName(bool includeTableName = false) {
			string fName = "Vendor_Name";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnVendorName

		#region Method FnInvoiceNumber
		public string FnInvoiceNumber(bool includeTableName = false) {
			string fName = "Invoice_Number";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnInvoiceNumber

		#region Method FnInvoiceDate
		/// <summary>
		/// Example: FnInvoiceDate() yields Invoice_Date and FnInvoiceDate(true) yields
		/// DynamicBillingInvoiceDiscrepancies.Invoice_Date; neither form adds quoting or brackets.
		/// </summary>
		public string FnInvoiceDate(bool includeTableName = false) {
			string fName = "Invoice_Date";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnInvoiceDate

		#region Method FnPaymentDueDate
		public string FnPaymentDueDate(bool includeTableName = false) {
			string fName = "Payment_Due_Date";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnPaymentDueDate

		#region Method FnCustomerNumber
		public string FnCustomerNumber(bool includeTableName = false) {
			string fName = "Customer_Number";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnCustomerNumber

		#region Method FnTotalInvoiceAmount
		public string FnTotalInvoiceAmount(bool includeTableName = false) {
			string fName = "Total_Invoice_Amount";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnTotalInvoiceAmount

		#region Method FnDiscrepancyTransferAmount
		public string FnDiscrepancyTransferAmount(bool includeTableName = false) {
			string fName = "Discrepancy_Transfer_Amount";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnDiscrepancyTransferAmount

		#region Method FnForeignCurrencyTotalInvoiceAmount
		public string FnForeignCurrencyTotalInvoiceAmount(bool includeTableName = false) {
			string fName = "Foreign_Currency_Total_Invoice_Amount";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnForeignCurrencyTotalInvoiceAmount

		#region Method FnForeignCurrencyDiscrepancyTransferAmount
		public string FnForeignCurrencyDiscrepancyTransferAmount(bool includeTableName = false) {
			string fName = "Foreign_Currency_Discrepancy_Transfer_Amount";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnForeignCurrencyDiscrepancyTransferAmount

		#region Method FnBillingRunGUID
		public string FnBillingRunGUID(bool includeTableName = false) {
			string fName = "BillingRunGUID";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingRunGUID

		#region Method FnVendorGUID
		public string FnVendorGUID(bool includeTableName = false) {
			string fName = "VendorGUID";
			if (includeTableName) {
				fName = "DynamicBillingInvoiceDiscrepancies." + fName;
			}

			return fName;
		}
		#endregion Method FnVendorGUID

	} //End of Class SchemaName
	#endregion SchemaName

	/// <summary>
	/// Both TableOrViewAttribute and TableName read SchemaDef.TableOrViewName, so the two mappers
	/// use the same source name. ExplicitColumns limits NPoco to properties with a Column
	/// attribute. Besides IDTOBase, the class implements GUIDField and carries a GUID property.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{

		#region Schema column to property map

		/// <summary>
		/// Each property carries two Column attributes with the same string, one for each mapper;
		/// if the strings differ, the two mappers will use different columns for the same property.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
      [Unique.Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("Vendor_Name")]
      [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
		public string VendorName { get; set; }

		[Unique.Lib.NPoco.Column("Invoice_Number")]
      [Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
		public string InvoiceNumber { get; set; }

		/// <summary>
		/// InvoiceDate and PaymentDueDate are non-nullable DateTime, while the two foreign currency
		/// amounts below are decimal?, so only those amounts can hold null.
		/// </summary>
		[Unique.Lib.NPoco.Column("Invoice_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Invoice_Date")]
		public System.DateTime InvoiceDate { get; set; }

		[Unique.Lib.NPoco.Column("Payment_Due_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Payment_Due_Date")]
		public System.DateTime PaymentDueDate { get; set; }

		[Unique.Lib.NPoco.Column("Customer_Number")]
      [Unique.Utilities.DTO.Reflection.Column("Customer_Number")]
		public string CustomerNumber { get; set; }

		[Unique.Lib.NPoco.Column("Total_Invoice_Amount")]
      [Unique.Utilities.DTO.Reflection.Column("Total_Invoice_Amount")]
		public decimal TotalInvoiceAmount { get; set; }

		[Unique.Lib.NPoco.Column("Discrepancy_Transfer_Amount")]
      [Unique.Utilities.DTO.Reflection.Column("Discrepancy_Transfer_Amount")]
		public decimal DiscrepancyTransferAmount { get; set; }

		[Unique.Lib.NPoco.Column("Foreign_Currency_Total_Invoice_Amount")]
      [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Total_Invoice_Amount")]
		public decimal? ForeignCurrencyTotalInvoiceAmount { get; set; }

		[Unique.Lib.NPoco.Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
      [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
		public decimal? ForeignCurrencyDiscrepancyTransferAmount { get; set; }

		[Unique.Lib.NPoco.Column("BillingRunGUID")]
      [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
		public System.Guid BillingRunGUID { get; set; }

		[Unique.Lib.NPoco.Column("VendorGUID")]
      [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
		public System.Guid VendorGUID { get; set; }
		#endregion Schema column to property map

		/// <summary>
		/// Shallow copy through MemberwiseClone. Every property is a value type, a nullable value
		/// type or an immutable string, so the clone shares nothing that can be changed in place.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	} //End Of Class DTOBasic

}
