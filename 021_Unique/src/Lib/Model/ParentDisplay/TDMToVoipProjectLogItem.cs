/*
 * Parent-display form of a project log item, adding nothing to its Display base.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipProjectLogItem : Unique.Lib.Model.Display.TDMToVoipProjectLogItem {


    }

}
