/*
 * Parent display subclass of ConnectivityConnectionPickList that declares no members, only
 * ExplicitColumns and DisplayModel.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityConnectionPickList : Unique.Lib.Model.Display.ConnectivityConnectionPickList
    {
    }

}
