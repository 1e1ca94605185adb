/*
 * Byte-sized kind of filter tied to an import file: site, switch or call type.
 */
namespace Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters
{
	public enum FilterType : byte
	{
		Site							= 0,
		Switch							= 1,
		CallType						= 2
	}
}
