/*
 * Inherits the Display ConnectivityImportDetailList model unchanged and tags it with
 * ExplicitColumns and DisplayModel for parent display.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityImportDetailList : Unique.Lib.Model.Display.ConnectivityImportDetailList
    {
    }

}
