/*
 * Parent display CrossImportDetail: all members come from its Display base, with attributes added.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossImportDetail : Unique.Lib.Model.Display.CrossImportDetail
    {
    }

}
