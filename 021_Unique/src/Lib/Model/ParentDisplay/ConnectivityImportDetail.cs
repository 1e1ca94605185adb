/*
 * Parent display ConnectivityImportDetail, identical to its Display base apart from the two class
 * attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityImportDetail : Unique.Lib.Model.Display.ConnectivityImportDetail
    {
    }

}
