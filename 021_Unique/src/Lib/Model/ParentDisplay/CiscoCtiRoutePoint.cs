/*
 * Extends the route point display model with association rows whose CiscoCtiGuid matches this
 * GUID. Other ParentDisplay classes reach it through their route point collections.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCtiRoutePoint : Display.CiscoCtiRoutePoint
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetCiscoPhoneAssoc", TargetColumn = "CiscoCtiGuid")]
        [Ignore]
        public IEnumerable<Display.StandardSetCiscoPhoneAssoc> StandardSetCiscoPhoneAssocRecords { get; set; }
    }
}
