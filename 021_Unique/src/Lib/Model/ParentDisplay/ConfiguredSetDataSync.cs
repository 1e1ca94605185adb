/*
 * Carries the Display ConfiguredSetDataSync model into ParentDisplay unchanged, declaring no
 * members or collections.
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
	public class ConfiguredSetDataSync : Unique.Lib.Model.Display.ConfiguredSetDataSync
	{
	}
}
