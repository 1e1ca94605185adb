/*
 * Parent display subclass of ConnectionGroupSiteAssoc that adds no members beyond its
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupSiteAssoc : Unique.Lib.Model.Display.ConnectionGroupSiteAssoc
    {
    }

}
