/*
 * Three-way filter where 0 means Both, 1 Yes and 2 No; an unset value reads as Both.
 */
namespace Unique.DTO.Table.BillingReportTemplate
{
	public enum YesNoBoth : byte
	{
		Both = 0,
		Yes = 1,
		No = 2,
	}
}
