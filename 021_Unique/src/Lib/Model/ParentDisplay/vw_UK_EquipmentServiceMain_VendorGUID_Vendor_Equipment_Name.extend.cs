/*
 * Reuses the Display vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name columns
 * unchanged, adding no members under ParentDisplay.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name : Unique.Lib.Model.Display.vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name
    {
    }
}
