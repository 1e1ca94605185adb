/*
 * Re-declares the Display CiscoSingleButtonBarge model in ParentDisplay, adding no properties or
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
	public class CiscoSingleButtonBarge : Unique.Lib.Model.Display.CiscoSingleButtonBarge
	{
	}
}
