/*
 * Connectivity under ParentDisplay keeps the Display model's members unchanged and adds two class
 * attributes.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Connectivity : Unique.Lib.Model.Display.Connectivity
    {
    }

}
