/*
 * Re-declares the Display ConnectivityPathList model under ParentDisplay with only the two class
 * attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityPathList : Unique.Lib.Model.Display.ConnectivityPathList
    {
    }

}
