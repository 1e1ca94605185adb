/*
 * Adds nothing to its Display base beyond the two class attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDataChange : Display.CiscoDataChange
    {
        
    }
}
