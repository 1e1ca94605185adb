/*
 * Subclasses Display.Interface911FormatList with no added members, keeping its mapping attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Interface911FormatList : Display.Interface911FormatList
    {

    }

}
