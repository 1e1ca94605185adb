/*
 * Parent display form of ConfSetSyncOtherPrimaryApp: it inherits every member of the Display model
 * and adds only class attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConfSetSyncOtherPrimaryApp : Unique.Lib.Model.Display.ConfSetSyncOtherPrimaryApp
    {}

}
