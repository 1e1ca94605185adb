/*
 * Extends the Display package category model with the packages whose PackageCategoryGUID equals
 * this category's GUID.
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
	public class ConfigurationPackageCategory : Unique.Lib.Model.Display.ConfigurationPackageCategory
	{
		/// <summary>
		/// The element type resolves to the ParentDisplay ConfigurationPackage declared alongside,
		/// so each listed package carries its own seven child collections.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackage", TargetColumn = "PackageCategoryGUID")]
		[Ignore]
		public IEnumerable<ConfigurationPackage> ConfigurationPackageRecords { get; set; }
	}
}
