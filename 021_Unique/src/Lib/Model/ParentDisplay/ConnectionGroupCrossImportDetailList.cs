/*
 * Parent display subclass of ConnectionGroupCrossImportDetailList, with nothing added beyond the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupCrossImportDetailList : Unique.Lib.Model.Display.ConnectionGroupCrossImportDetailList
    {
    }

}
