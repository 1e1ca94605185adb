/*
 * Parent display version of ConfiguredSetsLocationMisc, which takes all members from its Display
 * base and adds only attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetsLocationMisc : Unique.Lib.Model.Display.ConfiguredSetsLocationMisc
    {
    }

}
