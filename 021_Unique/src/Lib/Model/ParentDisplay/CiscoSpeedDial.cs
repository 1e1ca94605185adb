/*
 * Carries the Display CiscoSpeedDial model into ParentDisplay unchanged, with no added members.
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
	public class CiscoSpeedDial : Unique.Lib.Model.Display.CiscoSpeedDial
	{
	}
}
