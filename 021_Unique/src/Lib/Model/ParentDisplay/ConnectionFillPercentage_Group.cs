/*
 * Subclasses the Display ConnectionFillPercentage_Group model unchanged except for the
 * ExplicitColumns and DisplayModel attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionFillPercentage_Group : Unique.Lib.Model.Display.ConnectionFillPercentage_Group
    {
    }

}
