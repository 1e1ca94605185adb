/*
 * Carries the Display ConfiguredSetDataSyncView model into ParentDisplay as an empty subclass that
 * adds nothing.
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
	public class ConfiguredSetDataSyncView : Unique.Lib.Model.Display.ConfiguredSetDataSyncView
	{
	}
}
