/*
 * Parent display form of ConfSetSyncOtherPrimaryKey, identical to its Display base apart from the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConfSetSyncOtherPrimaryKey : Unique.Lib.Model.Display.ConfSetSyncOtherPrimaryKey
    {
    }

}
