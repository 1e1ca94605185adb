/*
 * Subclasses the feature-by-type display model and adds no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchFeatureByType:Unique.Lib.Model.Display.SwitchFeatureByType{
       
    }
}
