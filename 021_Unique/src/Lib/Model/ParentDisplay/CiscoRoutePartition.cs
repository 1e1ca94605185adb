/*
 * Extends the Display CiscoRoutePartition model with the standard-button association rows whose
 * CiscoRoutePartitionGuid equals this partition's GUID. The collection stays null until assigned.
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
	public class CiscoRoutePartition : Unique.Lib.Model.Display.CiscoRoutePartition
	{
		/// <summary>
		/// Holds Display association rows, not the empty ParentDisplay subclass of the same name
		/// declared alongside.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoRoutePartitionStandardButtonAssociation", TargetColumn = "CiscoRoutePartitionGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoRoutePartitionStandardButtonAssociation> CiscoRoutePartitionStandardButtonAssociationRecords { get; set; }
	}
}
