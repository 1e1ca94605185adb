/*
 * ConnectionGroupList under ParentDisplay keeps the Display model's members and adds only the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupList : Unique.Lib.Model.Display.ConnectionGroupList
    {
    }

}
