/*
 * Re-declares the Display ConnectionGroupSiteView model under ParentDisplay, adding only the two
 * class attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupSiteView : Unique.Lib.Model.Display.ConnectionGroupSiteView
    {
    }

}
