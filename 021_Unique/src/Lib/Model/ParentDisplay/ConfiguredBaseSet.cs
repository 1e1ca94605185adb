/*
 * Exposes the Display ConfiguredBaseSet model in the ParentDisplay namespace, declaring no members
 * of its own.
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
	public class ConfiguredBaseSet : Unique.Lib.Model.Display.ConfiguredBaseSet
	{
	}
}
