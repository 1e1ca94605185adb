/*
 * Parent-display form of a project-to-switch link with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TdmToVoipProjectToSwitch : Unique.Lib.Model.Display.TdmToVoipProjectToSwitch {


    }

}
