/*
 * Parent display CoreDisplaySystem, which inherits all members and adds just the two class
 * attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CoreDisplaySystem : Unique.Lib.Model.Display.CoreDisplaySystem
    {
    }

}
