/*
 * Returns the same table and column names as SchemaDef, but through instance methods, each with an
 * option to prefix the table name. The strings are repeated literals rather than reads of
 * SchemaDef, so a renamed column must be changed in both places.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriodInvoiceImportFileAssociatedFilters
{
	/// <summary>
	/// Contains the fields of the data transfer object as functions.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingPeriodInvoiceImportFileAssociatedFilters";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string columnName = "GUID";
			// With includeTableName true, the result is joined by a dot with no quoting, so
			// FnGUID(true) gives "BillingPeriodInvoiceImportFileAssociatedFilters.GUID".
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnBillingPeriodInvoiceImportFileGUID(bool includeTableName = false)
		{
			string columnName = "BillingPeriodInvoiceImportFileGUID";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnFilterType(bool includeTableName = false)
		{
			string columnName = "FilterType";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnAssociatedGUID(bool includeTableName = false)
		{
			string columnName = "AssociatedGUID";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
	}
}
