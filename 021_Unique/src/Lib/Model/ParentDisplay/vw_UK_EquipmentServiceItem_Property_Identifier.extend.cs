/*
 * Reuses the Display vw_UK_EquipmentServiceItem_Property_Identifier columns unchanged, adding no
 * members here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class vw_UK_EquipmentServiceItem_Property_Identifier : Unique.Lib.Model.Display.vw_UK_EquipmentServiceItem_Property_Identifier
    {
    }
}
