/*
 * Subclasses the Display ConnectionGroupPathRange model with ExplicitColumns and DisplayModel and
 * no further members.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupPathRange : Unique.Lib.Model.Display.ConnectionGroupPathRange
    {
    }

}
