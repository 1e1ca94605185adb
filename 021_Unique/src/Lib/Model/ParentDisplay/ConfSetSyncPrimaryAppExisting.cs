/*
 * Wraps the Display ConfSetSyncPrimaryAppExisting model with ExplicitColumns and DisplayModel and
 * adds no members of its own.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConfSetSyncPrimaryAppExisting : Unique.Lib.Model.Display.ConfSetSyncPrimaryAppExisting
    {
    }

}
