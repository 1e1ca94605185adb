/*
 * Holds the vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name name and its two columns,
 * VendorGUID and Vendor_Equipment_Name, which repeat the end of that name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name
    {
        public const string TableName = "vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name";

        public static readonly string[] Fields = new string[] { "VendorGUID", "Vendor_Equipment_Name"
        };

        public static class Field
        {
            public const string VendorGUID = "VendorGUID";
            public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
        }
    }
}
