/*
 * Subclasses the Display ControlNumbersAssigned model with ExplicitColumns and DisplayModel and no
 * new members.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ControlNumbersAssigned : Unique.Lib.Model.Display.ControlNumbersAssigned
    {
    }

}
