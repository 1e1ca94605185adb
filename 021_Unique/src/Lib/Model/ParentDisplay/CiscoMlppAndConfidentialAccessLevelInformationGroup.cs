/*
 * Adds nothing to its Display base; other ParentDisplay classes collect the Display type instead.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMlppAndConfidentialAccessLevelInformationGroup : Display.CiscoMlppAndConfidentialAccessLevelInformationGroup
    {
        
    }
}
