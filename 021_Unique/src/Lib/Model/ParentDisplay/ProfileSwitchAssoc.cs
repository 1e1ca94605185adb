/*
 * Extends the Display profile-switch association with script rows from
 * Profile_Switch_Script_Association, matched once by ProfileGUID and once by SwitchGUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileSwitchAssoc : Display.ProfileSwitchAssoc
	{
		[ForeignKey(
					SourceColumn = "ProfileGUID",
					TargetTable = "Profile_Switch_Script_Association",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileSwitchScriptAssoc> ProfileSwitchScriptAssocRecords { get; set; }

		/// <summary>
		/// This link keys on SwitchGUID only, so it lists the script rows for this switch under any
		/// profile, not just this association's profile.
		/// </summary>
		[ForeignKey(
					SourceColumn = "SwitchGUID",
					TargetTable = "Profile_Switch_Script_Association",
					TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileSwitchScriptAssoc> Switch_ProfileSwitchScriptAssoc_Switch_Records { get; set; }
	}
}
