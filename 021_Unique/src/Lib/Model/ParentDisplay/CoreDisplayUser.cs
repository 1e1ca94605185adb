/*
 * Re-declares the Display CoreDisplayUser model under ParentDisplay with attributes added and no
 * members.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CoreDisplayUser : Unique.Lib.Model.Display.CoreDisplayUser
    {
    }

}
