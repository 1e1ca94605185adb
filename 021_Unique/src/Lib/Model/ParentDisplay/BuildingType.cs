/*
 * Adds two child collections to the Display building type, each matched on this row's GUID:
 * buildings by BuildingTypeGUID, and bulk-import settings by DefaultBuildingTypeGUID.
 */
namespace Unique.Lib.Model.ParentDisplay
{
	using Unique.Lib.Model.Display;
	using Unique.Lib.NPoco;
	using System.Collections.Generic;

	[ExplicitColumns]
	[DisplayModel]
	public class BuildingType : Display.BuildingType
	{
				/// <summary>
				/// Building resolves to ParentDisplay.Building, so each listed building can carry
				/// its own child collections as well.
				/// </summary>
				[ForeignKey(SourceColumn = "GUID", TargetTable = "Building", TargetColumn = "BuildingTypeGUID"), Ignore]
				public IEnumerable<Building> BuildingRecords { get; set; } 
[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectFacilitiesSettings", TargetColumn = "DefaultBuildingTypeGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BulkImportProjectFacilitiesSetting> BulkImportProjectFacilitiesSettingRecords{get;set;}
	}
}
