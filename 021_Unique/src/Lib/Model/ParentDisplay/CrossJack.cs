/*
 * CrossJack under ParentDisplay inherits its Display base and adds only class attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossJack : Unique.Lib.Model.Display.CrossJack
    {
    }

}
