/*
 * Subclasses Display.Interface911NENA2LastGeneratedList unchanged, re-declaring ExplicitColumns
 * and DisplayModel on it.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Interface911NENA2LastGeneratedList : Display.Interface911NENA2LastGeneratedList
    {

    }

}
