/*
 * Re-exposes the Display AliFileTransferLog model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AliFileTransferLog : Unique.Lib.Model.Display.AliFileTransferLog
    {
    }
}
