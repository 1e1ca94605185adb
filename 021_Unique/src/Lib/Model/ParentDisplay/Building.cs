/*
 * Extends the Display building row with collections of rows in other tables whose BuildingGUID
 * holds this building's GUID. Each property is marked Ignore, so it is not mapped as a column
 * here. Each also carries a ForeignKey attribute that records the table and column to match. As
 * auto-properties, the collections are null until other code fills them.
 */
namespace Unique.Lib.Model.ParentDisplay
{
	using Unique.Lib.Model.Display;
	using Unique.Lib.NPoco;
	using System.Collections.Generic;

	[ExplicitColumns]
	[DisplayModel]
	public class Building : Display.Building
	{
				/// <summary>
				/// BilledAssignment is unqualified, so a ParentDisplay type of that name would be
				/// chosen ahead of the Display type imported by the using directive.
				/// </summary>
				[ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignment", TargetColumn = "BuildingGUID"), Ignore]
				public IEnumerable<BilledAssignment> BilledAssignmentRecords { get; set; } 
				[ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDevice", TargetColumn = "BuildingGUID"), Ignore]
				public IEnumerable<NetworkDevice> NetworkDeviceRecords { get; set; } 
				[ForeignKey(SourceColumn = "GUID", TargetTable = "Terminal", TargetColumn = "BuildingGUID"), Ignore]
				public IEnumerable<Terminal> TerminalRecords { get; set; } 
				[ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookListing", TargetColumn = "BuildingGUID"), Ignore]
				public IEnumerable<PhoneBookListing> PhoneBookListingRecords { get; set; } 
[ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookModifyRequest", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.PhoneBookModifyRequest> PhoneBookModifyRequestRecords{get;set;}
				[ForeignKey(SourceColumn = "GUID", TargetTable = "CrossConnect", TargetColumn = "BuildingGUID"), Ignore]
				public IEnumerable<CrossConnect> CrossConnectRecords { get; set; } 
[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportStandardDirectory", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BulkImportStandardDirectory> BulkImportStandardDirectoryRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "CrossJack", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.CrossJack> CrossJackRecords{get;set;}
/// <summary>
/// The table string Work_Order_Main differs from the element type name WorkOrderMain; the string,
/// not the class name, decides which table is matched.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "Work_Order_Main", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<WorkOrderMain> WorkOrderMainRecords{get;set;}
/// <summary>
/// Unqualified, so this resolves to ParentDisplay.BuildingEmergencyResponseLocation, whose own
/// SetMainRecords collection lets one building hold its locations and their SetMain rows together.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BuildingEmergencyResponseLocation", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<BuildingEmergencyResponseLocation> BuildingEmergencyResponseLocationRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProject", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<WorkProject> WorkProjectRecords{get;set;}
/// <summary>
/// Fully qualified, so the elements are Display.BulkImportCircuit rows, not the ParentDisplay
/// subclass of the same name declared in this namespace.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCircuit", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BulkImportCircuit> BulkImportCircuitRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCiscoPhone", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BulkImportCiscoPhone> BulkImportCiscoPhoneRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTrouble", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<OrderTrouble> OrderTroubleRecords{get;set;}
/// <summary>
/// The same qualified form applies here and to BulkImportCiscoPhone above: ParentDisplay declares
/// both names, but these collections hold the Display types.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCALTETIX3CPhone", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BulkImportCALTETIX3CPhone> BulkImportCALTETIX3CPhoneRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "LandRadio", TargetColumn = "BuildingGUID"),Ignore]
				public IEnumerable<LandRadio> LandRadioRecords{get;set;}
	}
}
