/*
 * Exposes the Display association model unchanged. CiscoRoutePartition's child collection refers
 * to the Display base, not this subclass.
 */
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Lib.Model.ParentDisplay;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class CiscoRoutePartitionStandardButtonAssociation : Unique.Lib.Model.Display.CiscoRoutePartitionStandardButtonAssociation
	{
	}
}
