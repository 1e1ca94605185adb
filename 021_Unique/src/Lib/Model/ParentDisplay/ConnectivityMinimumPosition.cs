/*
 * Inherits Display ConnectivityMinimumPosition unchanged apart from the ExplicitColumns and
 * DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityMinimumPosition : Unique.Lib.Model.Display.ConnectivityMinimumPosition
    {
    }

}
