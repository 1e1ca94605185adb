/*
 * Limits which organizations a billing report covers, bytes 0 to 2.
 */
namespace Unique.DTO.Table.BillingReportTemplate
{
	public enum OrgLimitScope : byte
	{
		For_Account_Only = 0,
		Organization_And_Children = 1,
		Selected_Organization_Only = 2,
	}
}
