/*
 * Reuses Display.PhoneBookListing unchanged under the ParentDisplay namespace, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class PhoneBookListing : Unique.Lib.Model.Display.PhoneBookListing
    {
    }
}
