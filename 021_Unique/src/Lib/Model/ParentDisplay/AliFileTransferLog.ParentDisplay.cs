using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Adds no children. AliFileTransfer lists the Display type, not this one.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class AliFileTransferLog : Unique.Lib.Model.Display.AliFileTransferLog
    {
    }
}
