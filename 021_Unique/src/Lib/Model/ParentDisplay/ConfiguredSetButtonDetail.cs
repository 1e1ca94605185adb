/*
 * Carries the Display ConfiguredSetButtonDetail model into ParentDisplay unchanged, adding no
 * properties or collections.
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
	public class ConfiguredSetButtonDetail : Unique.Lib.Model.Display.ConfiguredSetButtonDetail
	{
	}
}
