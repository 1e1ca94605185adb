/*
 * When a package field can be filled, from At_Creation 0 to Not_Available 3.
 */
namespace Unique.DTO.Table.ConfigurationPackageFields
{
	public enum Availability : byte
	{
		At_Creation = 0,
		For_Review = 1,
		After_Close = 2,
		Not_Available = 3,
	}
}
