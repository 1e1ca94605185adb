/*
 * Subclasses the Display ConnectivityListView model, adding class attributes and no members of its
 * own.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityListView : Unique.Lib.Model.Display.ConnectivityListView
    {
    }

}
