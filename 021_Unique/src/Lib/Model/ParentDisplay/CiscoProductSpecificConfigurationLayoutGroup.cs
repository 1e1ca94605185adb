/*
 * Exposes the Display layout group model under ParentDisplay with no extra members. CiscoPhone's
 * collection lists the Display type, not this one.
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
	public class CiscoProductSpecificConfigurationLayoutGroup : Unique.Lib.Model.Display.CiscoProductSpecificConfigurationLayoutGroup
	{
	}
}
