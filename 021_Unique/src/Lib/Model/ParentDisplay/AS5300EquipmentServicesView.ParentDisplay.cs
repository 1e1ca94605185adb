using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// No related collections here; mapping is inherited from the Display base.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class AS5300EquipmentServicesView : Unique.Lib.Model.Display.AS5300EquipmentServicesView
    {
    }
}
