/*
 * Subclasses Display CrossPath with an empty body, adding only the two class attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossPath : Unique.Lib.Model.Display.CrossPath
    {
       
    }

}
