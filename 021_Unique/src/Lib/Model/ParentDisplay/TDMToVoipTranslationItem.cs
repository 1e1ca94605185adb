/*
 * Parent-display form of a translation item, adding nothing to its Display base.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipTranslationItem : Unique.Lib.Model.Display.TDMToVoipTranslationItem {


    }

}
