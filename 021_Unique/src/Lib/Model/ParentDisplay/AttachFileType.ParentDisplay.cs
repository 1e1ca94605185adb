/*
 * Re-exposes the Display AttachFileType model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AttachFileType : Unique.Lib.Model.Display.AttachFileType
    {
    }
}
