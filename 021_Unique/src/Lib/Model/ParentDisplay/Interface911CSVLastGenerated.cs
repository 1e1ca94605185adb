/*
 * Subclasses Display.Interface911CSVLastGenerated unchanged, re-declaring ExplicitColumns and
 * DisplayModel on it.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Interface911CSVLastGenerated : Display.Interface911CSVLastGenerated
    {

    }

}
