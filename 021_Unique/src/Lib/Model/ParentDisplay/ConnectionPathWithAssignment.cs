/*
 * Subclasses Display ConnectionPathWithAssignment with ExplicitColumns and DisplayModel and
 * declares no members of its own.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionPathWithAssignment : Unique.Lib.Model.Display.ConnectionPathWithAssignment
    {
    }

}
