/*
 * Subclasses Display.MissingUnbilledCallRecordAccount with no added members, keeping its mapping
 * attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class MissingUnbilledCallRecordAccount : Display.MissingUnbilledCallRecordAccount
    {

    }

}
