/*
 * Subclasses Display.GeneralTaskNoteList with no added members, keeping its mapping attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskNoteList : Display.GeneralTaskNoteList
    {

    }

}
