/*
 * Choices for a sync schedule: how local changes meet switch changes, whether users may sync on
 * demand, which schedule applies, and whether switch changes are taken.
 */
namespace Unique.DTO.Table.SwitchSyncScheduleMain
{
	/// <summary>
	/// Value 1 is skipped, so a stored 1 maps to no named member.
	/// </summary>
	public enum SyncLocalChangeOption : byte
	{
		Overwrite_Local_Changes_From_Switch			= 0,
		When_Requested_Update_Switch_with_Local_Changes = 2,
		Automatically_Update_Switch_with_Local_Changes	= 3
	}

	public enum SyncOnDemandOption
	{
		Enabled___Allow_Users_to_Sync_Now	= 0,
		Disabled___Only_Sync_When_Scheduled	= 1
	}

	public enum SyncScheduleOption : byte
	{
		Use_CES_Sync_Process_Schedule	= 0,
		Use_Custom_Schedule				= 1,
		Disabled						= 2
	}

	public enum SyncSwitchChangeOption : byte
	{
		Sync_All_Switch_Changes				= 0,
		Ignore_Changes_In_Switch			= 1
	}
}
