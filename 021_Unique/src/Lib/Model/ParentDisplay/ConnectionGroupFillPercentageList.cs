/*
 * Inherits the Display ConnectionGroupFillPercentageList model unchanged and marks it with
 * ExplicitColumns and DisplayModel for parent display.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupFillPercentageList : Unique.Lib.Model.Display.ConnectionGroupFillPercentageList
    {
    }

}
