/*
 * Exposes the Display ConfiguredSetByCallPickupGroup model under the ParentDisplay namespace,
 * declaring no properties or child collections.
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
	public class ConfiguredSetByCallPickupGroup : Unique.Lib.Model.Display.ConfiguredSetByCallPickupGroup
	{
	}
}
