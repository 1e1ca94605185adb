/*
 * Exposes the Display CombinedFillPercentage model in the ParentDisplay namespace without adding
 * any members.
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
	public class CombinedFillPercentage : Unique.Lib.Model.Display.CombinedFillPercentage
	{
	}
}
