/*
 * Choices for a media import template: what is imported, the layout of the file, and how many rows
 * a preview shows.
 */
namespace Unique.DTO.Table.VendorMediaImportTemplate
{
	public enum ImportType : byte
	{
		Call_Import						= 0,
		One_Time_Charge_Import			= 1,
		Recurring_Charge_Import			= 2,
		Charges_Import					= 3,
		Vendor_Call_Import				= 4,
		Vendor_Recurring_Charge_Import	= 5,
		Vendor_One_Time_Charge_Import	= 6,
		Vendor_Call_Charge_Import		= 7,
		DataUsageCharge					= 8,
		DataUsageCallCost				= 9,
		BilledCharge					= 10
	}

	public enum MediaType : byte
	{
		Delimited_File					= 0,
		CSV								= 1,
		Fixed_Width						= 2,
		XLSX							= 3
	}

	/// <summary>
	/// Short-backed, and each value is the row count itself, so (short)PreviewRowCount._200 gives
	/// 200.
	/// </summary>
	public enum PreviewRowCount : short
	{
		_50								= 50,
		_200							= 200,
		_500							= 500,
		_1000							= 1000
	}
}
