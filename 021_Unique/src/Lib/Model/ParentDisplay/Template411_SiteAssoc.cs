/*
 * Parent-display form of a 411 site association with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Template411_SiteAssoc : Unique.Lib.Model.Display.Template411_SiteAssoc {


    }

}
