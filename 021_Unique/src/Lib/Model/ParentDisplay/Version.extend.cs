/*
 * Reuses the Display Version columns under the ParentDisplay namespace, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Version : Unique.Lib.Model.Display.Version
    {
    }
}
