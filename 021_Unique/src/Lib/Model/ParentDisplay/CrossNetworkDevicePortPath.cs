/*
 * Inherits the Display CrossNetworkDevicePortPath model unchanged, adding only ExplicitColumns and
 * DisplayModel.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossNetworkDevicePortPath : Unique.Lib.Model.Display.CrossNetworkDevicePortPath
    {
    }

}
