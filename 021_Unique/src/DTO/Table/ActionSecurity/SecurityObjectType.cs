/*
 * Fixes int codes 1000 through 1007, skipping 1001 and 1005, for action categories.
 */
namespace Unique.DTO.Table.ActionSecurity
{
	public enum SecurityObjectType : int
	{
		Basic_Actions = 1000,
		Site_Actions = 1002,
		Organization_Actions = 1003,
		Profile_Actions = 1004,
		Switch_Actions = 1006,
		Work_Center_Actions = 1007,
	}
}
