/*
 * Subclasses the Display ConfiguredSetsSwitch model, adding the ExplicitColumns and DisplayModel
 * attributes and no members.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetsSwitch : Unique.Lib.Model.Display.ConfiguredSetsSwitch
    {
    }

}
