namespace Unique.DTO.Table.VendorInvoiceImportFile
{
	/// <summary>
	/// Codes 0 to 11 run without gaps, and Not_Started (0) is the default.
	/// </summary>
	public enum Status : byte
	{
		Not_Started						= 0,
		Uploading						= 1,
		Ready_For_CES_Process			= 2,
		Importing						= 3,
		Completed						= 4,
		Failed							= 5,
		Roll_Back						= 6,
		Upload_Cancelled				= 7,
		Billed							= 8,
		Loading_Template				= 9,
		Upload_Paused					= 10,
        Ready_To_Import_Failures		= 11,
		// Named by the client's vendor invoice window (an invoice whose first file row holds no file); no stored value shown anywhere: the next free value.
		NoFile							= 12
    }
}
