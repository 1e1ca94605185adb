/*
 * Re-declares the Display CrossImportRawDetail model under ParentDisplay with the two class
 * attributes only.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossImportRawDetail : Unique.Lib.Model.Display.CrossImportRawDetail
    {
    }

}
