/*
 * Parent display CoreDisplayFieldPositionUser, identical to its Display base except for the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CoreDisplayFieldPositionUser : Unique.Lib.Model.Display.CoreDisplayFieldPositionUser
    {
    }

}
