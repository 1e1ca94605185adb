/*
 * Exposes the Display ConfiguredItemByAccount model in the ParentDisplay namespace without adding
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
	public class ConfiguredItemByAccount : Unique.Lib.Model.Display.ConfiguredItemByAccount
	{
	}
}
