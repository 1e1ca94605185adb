/*
 * Parent-display form of a technician, adding nothing to its Display base.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Technician : Unique.Lib.Model.Display.Technician {


    }

}
