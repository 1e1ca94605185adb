/*
 * Int-backed permission levels for files, notes and note categories, plus a byte-sized
 * notification type. The shared names Full, Read_Only, None and All_But_Delete have the same
 * numbers in each permission enum.
 */
namespace Unique.DTO.Table.User
{
	public enum FilePermission
	{
		Full							= 0,
		Read_Only						= 1,
		None							= 2,
		All_But_Delete					= 3,
	}

	public enum NoteCategoryPermission
	{
		Full							= 0,
		Read_Only						= 1,
	}

	public enum NotePermission
	{
		Full							= 0,
		Read_Only						= 1,
		None							= 2,
		All_But_Delete					= 3,
		Read_and_Add					= 4,
	}

	public enum UCENotificationType : byte
	{
		None							= 0,
		Debug							= 1,
		Errors							= 2,
		Critical						= 3,
	}
}
