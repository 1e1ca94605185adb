/*
 * Byte-sized override of a charge's import type: none, always one-time or always recurring.
 */
namespace Unique.DTO.Table.TypeOfService
{
	public enum ImportChargeTypeOverride : byte
	{
		None						= 0,
		Always_Import_as_One__Time	= 1,
		Always_Import_as_Recurring	= 2
	}
}
