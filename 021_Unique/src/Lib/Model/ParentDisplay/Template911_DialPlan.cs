/*
 * Parent-display form of a 911 dial plan, adding nothing to its base.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Template911_DialPlan : Unique.Lib.Model.Display.Template911_DialPlan {


    }

}
