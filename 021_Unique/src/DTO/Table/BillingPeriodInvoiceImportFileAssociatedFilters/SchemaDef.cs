/*
 * Holds the table name and the four column names of AssociatedFilters as constants read by the
 * DTOBasic mapping attributes; here every column name equals its property name, so no underscores
 * appear.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingPeriodInvoiceImportFileAssociatedFilters
{
	/// <summary>
	/// The schema definition of the basic data transfer object.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingPeriodInvoiceImportFileAssociatedFilters";
		public const string FdGUID = "GUID";
		public const string FdBillingPeriodInvoiceImportFileGUID = "BillingPeriodInvoiceImportFileGUID";
		public const string FdFilterType = "FilterType";
		public const string FdAssociatedGUID = "AssociatedGUID";
	}
}
