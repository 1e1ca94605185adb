/*
 * Report settings: split a report by whole account or by number, and choose its billing category,
 * each as a byte.
 */
namespace Unique.DTO.Table.ReportConfigurationMain
{
	public enum ReportSeparationOption : byte
	{
		Entire_Account = 0,
		By_Number = 1
	}

	public enum SystemCategory : byte
	{
		Unofficial_Billing = 0,
		Official_Billing = 1,
		Combined_Unofficial_Billing = 2,
		Combined_Official_Billing = 3
	}
}
