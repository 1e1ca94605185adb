/*
 * Byte-sized report run status. Completed is 0, so a default value reads as Completed.
 */
namespace Unique.DTO.Table.StandardReportProcessMain
{
	public enum StandardReprotStatus : byte
	{
		Completed		= 0,
		Failed			= 1,
		Started			= 2,
	}
}
