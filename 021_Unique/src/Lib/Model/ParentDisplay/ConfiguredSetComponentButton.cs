/*
 * Exposes the Display ConfiguredSetComponentButton model under the ParentDisplay namespace as an
 * empty subclass with no members.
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
	public class ConfiguredSetComponentButton : Unique.Lib.Model.Display.ConfiguredSetComponentButton
	{
	}
}
