/*
 * Byte-sized state of a raw data row: ready, imported, failed or skipped.
 */
namespace Unique.DTO.Table.VendorInvoiceImportFileRawDataRow
{
	public enum ProcessStatus : byte
	{
		Ready							= 0,
		Imported						= 1,
		Failed							= 2,
		Skipped							= 3
	}
}
