/*
 * Carries the Display ConfiguredSetButton model into ParentDisplay as an empty subclass with no
 * members.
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
	public class ConfiguredSetButton : Unique.Lib.Model.Display.ConfiguredSetButton
	{
	}
}
