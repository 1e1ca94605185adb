/*
 * Re-declares the Display ConnectionGroupMultipleList model under ParentDisplay, adding attributes
 * but no members.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupMultipleList : Unique.Lib.Model.Display.ConnectionGroupMultipleList
    {
    }

}
