/*
 * Inherits the Display ControlNumberAutomaticCreationLog model unchanged, with only
 * ExplicitColumns and DisplayModel added.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ControlNumberAutomaticCreationLog : Unique.Lib.Model.Display.ControlNumberAutomaticCreationLog
    {
    }

}
