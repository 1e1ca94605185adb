/*
 * Subclasses Display ConnectivityReportView, declaring no members beyond the ExplicitColumns and
 * DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityReportView : Unique.Lib.Model.Display.ConnectivityReportView
    {
    }

}
