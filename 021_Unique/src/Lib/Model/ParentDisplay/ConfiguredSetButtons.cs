/*
 * Re-declares the Display ConfiguredSetButtons model under ParentDisplay without adding members or
 * related-record collections.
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
	public class ConfiguredSetButtons : Unique.Lib.Model.Display.ConfiguredSetButtons
	{
	}
}
