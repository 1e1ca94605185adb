/*
 * Builds column-name strings for SQL against the SchemaPortalDynamicDetail view, each either bare
 * or prefixed with the view name. Every Fn method follows one pattern: it starts from the literal
 * column name, prepends the view name and a dot when asked, and returns the result. The class
 * holds no fields, so any instance gives the same answers and calls can come in any order. It
 * repeats the literals instead of reading the SchemaDef constants, so each name is written out in
 * several files.
 */
namespace Unique.DTO.View.PortalDynamicDetail
{
	#region ========== SchemaName ==========
	/// <summary>
	/// Instance form of SchemaDef for PortalDynamicDetail. Every method returns the bare column
	/// name by default. With includeTableName true, it prefixes "SchemaPortalDynamicDetail.". The strings
	/// must stay equal to the SchemaDef constants and the DTOBasic Column attributes, or generated
	/// SQL names a column the view lacks.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same view name as the TableName attribute on DTOBasic. There is no qualified
		/// form because this name is itself the prefix.
		/// </summary>
		public string TableOrViewName()
		{
			return "SchemaPortalDynamicDetail";
		}
		
		/// <summary>
		/// Example: FnItemNumberorName(true) gives "SchemaPortalDynamicDetail.Item_Number_or_Name". The
		/// qualified form keeps a column unambiguous when a join brings in the same name.
		/// </summary>
		public string FnItemNumberorName(bool includeTableName = false)
		{
			string columnName = "Item_Number_or_Name";
			// The prefix is joined with a plain dot and no brackets or quotes, so the name goes
			// into the SQL exactly as written.
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// Example: FnCallType() gives "Call_Type" and FnCallType(true) gives
		/// "SchemaPortalDynamicDetail.Call_Type".
		/// </summary>
		public string FnCallType(bool includeTableName = false)
		{
			string columnName = "Call_Type";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnCost(bool includeTableName = false)
		{
			string columnName = "Cost";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// The column is Date_and_Time here, while the charge-detail view names its timestamp
		/// column Charge_Date_and_Time, so this method doesn't fit that view.
		/// </summary>
		public string FnDateandTime(bool includeTableName = false)
		{
			string columnName = "Date_and_Time";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnCalledNumber(bool includeTableName = false)
		{
			string columnName = "Called_Number";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnCountry(bool includeTableName = false)
		{
			string columnName = "Country";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnState(bool includeTableName = false)
		{
			string columnName = "State";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnCity(bool includeTableName = false)
		{
			string columnName = "City";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// Returns Duration_in_Seconds with a lower-case i, the spelling DTOBasic uses; the
		/// charge-detail schema spells it Duration_In_Seconds.
		/// </summary>
		public string FnDurationinSeconds(bool includeTableName = false)
		{
			string columnName = "Duration_in_Seconds";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// Data_Usage_In_KB keeps a capital I, unlike Duration_in_Seconds, so no single casing rule
		/// covers this view's names.
		/// </summary>
		public string FnDataUsageInKB(bool includeTableName = false)
		{
			string columnName = "Data_Usage_In_KB";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// The ten VendorMiscellaneous methods differ only in the trailing number; for example,
		/// FnVendorMiscellaneous7(true) gives "SchemaPortalDynamicDetail.Vendor_Miscellaneous_7".
		/// </summary>
		public string FnVendorMiscellaneous1(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_1";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous2(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_2";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous3(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_3";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous4(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_4";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous5(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_5";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous6(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_6";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous7(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_7";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous8(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_8";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous9(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_9";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorMiscellaneous10(bool includeTableName = false)
		{
			string columnName = "Vendor_Miscellaneous_10";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// The GUID column names have no underscore before GUID, so this one is BillingPeriodGUID,
		/// not Billing_Period_GUID.
		/// </summary>
		public string FnBillingPeriodGUID(bool includeTableName = false)
		{
			string columnName = "BillingPeriodGUID";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string columnName = "CustomerCodeGUID";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// Customer_Code maps to a string property on DTOBasic and is a separate column from
		/// CustomerCodeGUID, which FnCustomerCodeGUID returns.
		/// </summary>
		public string FnCustomerCode(bool includeTableName = false)
		{
			string columnName = "Customer_Code";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorName(bool includeTableName = false)
		{
			string columnName = "Vendor_Name";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		public string FnVendorInvoiceGUID(bool includeTableName = false)
		{
			string columnName = "VendorInvoiceGUID";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// Invoice_Date and Release_Date map to nullable DateTime properties on DTOBasic, so
		/// filters built with these names can meet NULL values.
		/// </summary>
		public string FnInvoiceDate(bool includeTableName = false)
		{
			string columnName = "Invoice_Date";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// This is the last method in the class. A new view column needs a method here in the same
		/// shape, plus a SchemaDef constant and a DTOBasic property.
		/// </summary>
		public string FnReleaseDate(bool includeTableName = false)
		{
			string columnName = "Release_Date";
			if (includeTableName)
			{
				columnName = "SchemaPortalDynamicDetail." + columnName;
			}
			
			return columnName;
		}
	}
	#endregion
}
