/*
 * Inherits the Display ConfSetSyncPrimaryKeyApp model unchanged; only the ExplicitColumns and
 * DisplayModel attributes are added here.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConfSetSyncPrimaryKeyApp : Unique.Lib.Model.Display.ConfSetSyncPrimaryKeyApp
    {
    }

}
