/*
 * Subclasses Display ConnectivityImportByPath; its empty body adds nothing beyond the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityImportByPath : Unique.Lib.Model.Display.ConnectivityImportByPath
    {
        
    }

}
