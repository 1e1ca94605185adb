/*
 * Re-declares the Display ConfSetSyncOtherLine model in the parent display namespace, adding only
 * ExplicitColumns and DisplayModel.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConfSetSyncOtherLine : Unique.Lib.Model.Display.ConfSetSyncOtherLine
    {
    }

}
