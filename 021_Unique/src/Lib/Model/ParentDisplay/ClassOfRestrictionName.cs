/*
 * Extends the Display class-of-restriction name model with the directory line properties, switch
 * restriction entries and authorization codes that reference it by GUID, each through its own
 * column.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Lib.Model.ParentDisplay;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ClassOfRestrictionName : Unique.Lib.Model.Display.ClassOfRestrictionName
	{
		/// <summary>
		/// Table names differ from element names here. The DirectoryLineProperties table feeds
		/// DirectoryLineProperty items, and Switch_Class_Of_Restriction feeds
		/// SwitchClassOfRestriction.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "CORNameGUID")]
		[Ignore]
		public IEnumerable<DirectoryLineProperty> DirectoryLinePropertyRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "Switch_Class_Of_Restriction", TargetColumn = "NameGuid")]
		[Ignore]
		public IEnumerable<SwitchClassOfRestriction> SwitchClassOfRestrictionRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "AuthorizationCode", TargetColumn = "ClassOfRestrictionGUID")]
		[Ignore]
		public IEnumerable<AuthorizationCode> AuthorizationCodeRecords { get; set; }
	}
}
