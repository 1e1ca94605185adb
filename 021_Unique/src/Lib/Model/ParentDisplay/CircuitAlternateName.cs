/*
 * Re-declares the circuit alternate name display model and adds no members.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CircuitAlternateName : Unique.Lib.Model.Display.CircuitAlternateName
    {
    }
}
