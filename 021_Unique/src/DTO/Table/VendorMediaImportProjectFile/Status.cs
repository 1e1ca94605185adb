/*
 * Byte-sized file import status. Values 0 to 6 match VendorInvoiceImportFile's, except that 2 is
 * Ready_To_Import.
 */
namespace Unique.DTO.Table.VendorMediaImportProjectFile
{
	public enum Status : byte
	{
		Not_Started						= 0,
		Uploading						= 1,
		Ready_To_Import					= 2,
		Importing						= 3,
		Completed						= 4,
		Failed							= 5,
		Roll_Back						= 6
	}
}
