/*
 * Subclasses Display CrossConnectSetView, adding only the ExplicitColumns and DisplayModel
 * attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossConnectSetView : Unique.Lib.Model.Display.CrossConnectSetView
    {
    }

}
