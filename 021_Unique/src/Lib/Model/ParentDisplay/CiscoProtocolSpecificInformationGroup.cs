/*
 * Adds nothing to the Display model. The CiscoPhone and CiscoPresenceGroup collections hold the
 * Display type rather than this subclass.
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
	public class CiscoProtocolSpecificInformationGroup : Unique.Lib.Model.Display.CiscoProtocolSpecificInformationGroup
	{
	}
}
