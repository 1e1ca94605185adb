/*
 * Re-declares the Display ConfiguredSetsLocation model under ParentDisplay with the
 * ExplicitColumns and DisplayModel attributes and nothing else.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetsLocation : Unique.Lib.Model.Display.ConfiguredSetsLocation
    {
    }

}
