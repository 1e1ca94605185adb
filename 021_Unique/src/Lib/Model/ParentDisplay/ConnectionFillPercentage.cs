/*
 * Parent display copy of ConnectionFillPercentage, inheriting all members from the Display base
 * class unchanged.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionFillPercentage : Unique.Lib.Model.Display.ConnectionFillPercentage
    {
    }

}
