/*
 * Parent-display form of a 411 column mapping with no extra members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Template411_ColumnMapping : Unique.Lib.Model.Display.Template411_ColumnMapping {


    }

}
