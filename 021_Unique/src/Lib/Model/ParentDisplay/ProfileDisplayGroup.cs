/*
 * Extends the Display group record with two collections drawn from ProfileDisplayField, each
 * linked on a single shared column.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ProfileDisplayGroup : Display.ProfileDisplayGroup
	{
		[ForeignKey(
					SourceColumn = "ProfileGUID",
					TargetTable = "ProfileDisplayField",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileDisplayField> ProfileDisplayFieldRecords { get; set; }

		/// <summary>
		/// This link matches on DisplayKey alone, without ProfileGUID, so it can hold fields
		/// belonging to other profiles that share the key.
		/// </summary>
		[ForeignKey(
					SourceColumn = "DisplayKey",
					TargetTable = "ProfileDisplayField",
					TargetColumn = "DisplayKey")]
		[Ignore]
		public IEnumerable<Display.ProfileDisplayField> DisplayKey_ProfileDisplayField_DisplayKey_Records { get; set; }
	}
}
