/*
 * Extends the Display configuration package model with seven child collections, each matched on a
 * PackageGUID column equal to this package's GUID. They cover SPSR files, fields, items,
 * organization, set and site associations, and work packages. All are plain auto-properties with
 * no loading code here, so each stays null until assigned.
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
	public class ConfigurationPackage : Unique.Lib.Model.Display.ConfigurationPackage
	{
		/// <summary>
		/// The SPSRFiles, ConfigurationPackageFields and ConfigurationPackageItems tables have
		/// plural names while their element types are singular, so the TargetTable string cannot be
		/// derived from the type name.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SPSRFiles", TargetColumn = "PackageGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SPSRFile> SPSRFileRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageFields", TargetColumn = "PackageGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageField> ConfigurationPackageFieldRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageItems", TargetColumn = "PackageGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageItem> ConfigurationPackageItemRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageOrgAssoc", TargetColumn = "PackageGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageOrgAssoc> ConfigurationPackageOrgAssocRecords { get; set; }

		/// <summary>
		/// WorkPackage is unqualified and is also the element type of CiscoPhone's collection.
		/// There it is matched on CiscoPhoneGUID instead of PackageGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "PackageGUID")]
		[Ignore]
		public IEnumerable<WorkPackage> WorkPackageRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageSetAssoc", TargetColumn = "PackageGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageSetAssoc> ConfigurationPackageSetAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageSiteAssoc", TargetColumn = "PackageGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageSiteAssoc> ConfigurationPackageSiteAssocRecords { get; set; }
	}
}
