/*
 * Exposes the Display ConfiguredSetFeature model under ParentDisplay as an empty subclass with no
 * added members.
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
	public class ConfiguredSetFeature : Unique.Lib.Model.Display.ConfiguredSetFeature
	{
	}
}
