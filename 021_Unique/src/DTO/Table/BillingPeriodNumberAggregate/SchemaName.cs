/*
 * Gives the BillingPeriodNumberAggregate table and column names through instance methods, so code
 * that uses SchemaName, the type argument of the helper built by Query.GetHelper, can get a name
 * without knowing the literals. Every Fn method follows one pattern: it starts from the bare
 * column name and, when includeTableName is true, prefixes the table name and a dot. The class
 * holds no state, so any instance gives the same answers.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriodNumberAggregate
{
	/// <summary>
	/// Contains the fields of the data transfer object as functions.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// The table name is a literal copy of SchemaDef.TableOrViewName, and the two must stay
		/// equal for qualified names to match the mapped table.
		/// </summary>
		public string TableOrViewName()
		{
			return "BillingPeriodNumberAggregate";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string columnName = "GUID";
			// With the default of false the method returns "GUID"; with true it returns
			// "BillingPeriodNumberAggregate.GUID", with no brackets or quotes around either part.
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnBillingRunGUID(bool includeTableName = false)
		{
			string columnName = "BillingRunGUID";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnCustomerCode(bool includeTableName = false)
		{
			// Column literals repeat the SchemaDef values, underscores included, so
			// "Customer_Code" here must follow FdCustomerCode when the column is renamed.
			string columnName = "Customer_Code";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnItemNumberorName(bool includeTableName = false)
		{
			// Case is kept as written: "Item_Number_or_Name" has a lowercase "or", so callers must
			// not rebuild the name from the property name.
			string columnName = "Item_Number_or_Name";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnInvoiceNumber(bool includeTableName = false)
		{
			string columnName = "Invoice_Number";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnInvoiceDate(bool includeTableName = false)
		{
			// A qualified call such as FnInvoiceDate(true) gives
			// "BillingPeriodNumberAggregate.Invoice_Date", which tells the column apart when two
			// joined tables share a column name.
			string columnName = "Invoice_Date";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnItemType(bool includeTableName = false)
		{
			string columnName = "Item_Type";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnCallType(bool includeTableName = false)
		{
			string columnName = "Call_Type";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnVendorName(bool includeTableName = false)
		{
			string columnName = "Vendor_Name";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnOrganizationName(bool includeTableName = false)
		{
			string columnName = "Organization_Name";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnDeviceType(bool includeTableName = false)
		{
			string columnName = "Device_Type";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnPurchaseTrackingNumber(bool includeTableName = false)
		{
			string columnName = "Purchase_Tracking_Number";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnTariff(bool includeTableName = false)
		{
			string columnName = "Tariff";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnTotalAmount(bool includeTableName = false)
		{
			// These methods return names only; the column's decimal type is known only from
			// DTOBasic.
			string columnName = "Total_Amount";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnHasDetail(bool includeTableName = false)
		{
			string columnName = "Has_Detail";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnVendorGUID(bool includeTableName = false)
		{
			// The three link columns at the end, VendorGUID, OrganizationGUID and
			// CustomerCodeGUID, use joined names without underscores, unlike the text columns
			// above.
			string columnName = "VendorGUID";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string columnName = "OrganizationGUID";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string columnName = "CustomerCodeGUID";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
	}
}
