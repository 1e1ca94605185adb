/*
 * Carries the Display ConfiguredSet model into ParentDisplay unchanged, with no added properties.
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
	public class ConfiguredSet : Unique.Lib.Model.Display.ConfiguredSet
	{
	}
}
