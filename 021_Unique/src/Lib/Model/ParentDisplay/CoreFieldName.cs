/*
 * CoreFieldName under ParentDisplay is the Display model unchanged plus ExplicitColumns and
 * DisplayModel.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CoreFieldName : Unique.Lib.Model.Display.CoreFieldName
    {
    }

}
