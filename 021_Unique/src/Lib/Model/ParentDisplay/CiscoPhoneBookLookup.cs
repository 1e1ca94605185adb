/*
 * Exposes the Display CiscoPhoneBookLookup model under the ParentDisplay namespace without adding
 * any members or child collections.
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
	public class CiscoPhoneBookLookup : Unique.Lib.Model.Display.CiscoPhoneBookLookup
	{
	}
}
