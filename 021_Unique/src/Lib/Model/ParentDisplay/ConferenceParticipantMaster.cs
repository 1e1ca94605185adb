/*
 * Re-declares the Display ConferenceParticipantMaster model in ParentDisplay with no extra
 * properties or child collections.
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
	public class ConferenceParticipantMaster : Unique.Lib.Model.Display.ConferenceParticipantMaster
	{
	}
}
