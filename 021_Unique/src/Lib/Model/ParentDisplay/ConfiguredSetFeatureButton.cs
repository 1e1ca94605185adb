/*
 * Exposes the Display ConfiguredSetFeatureButton model under ParentDisplay unchanged, declaring no
 * properties or related-record collections.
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
	public class ConfiguredSetFeatureButton : Unique.Lib.Model.Display.ConfiguredSetFeatureButton
	{
	}
}
