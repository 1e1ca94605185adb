/*
 * Parent-display form of a 911 column mapping with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Template911_ColumnMapping : Unique.Lib.Model.Display.Template911_ColumnMapping {


    }

}
