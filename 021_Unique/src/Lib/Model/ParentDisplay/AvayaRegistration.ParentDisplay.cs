using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Both registration collections use the Display type rather than this subclass.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaRegistration : Unique.Lib.Model.Display.AvayaRegistration
    {
    }
}
