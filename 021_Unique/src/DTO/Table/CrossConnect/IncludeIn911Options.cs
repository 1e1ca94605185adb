/*
 * Include-in-911 choice for a cross connect: Default 0, Always 1, Never 2.
 */
namespace Unique.DTO.Table.CrossConnect
{
	public enum IncludeIn911Options : byte
	{
		Default = 0,
		Always = 1,
		Never = 2,
	}
}
