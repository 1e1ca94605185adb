using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Declares no child sets, so only base columns are mapped.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class AttachFileType : Unique.Lib.Model.Display.AttachFileType
    {
    }
}
