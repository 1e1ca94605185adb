/*
 * Holds the VendorMediaImportEquipmentServiceDetailSingle view name and its column names as
 * compile-time string constants, so callers can name columns without repeating literals. Each Fd
 * constant is the exact column text, underscores included, which differs from the PascalCase
 * spelling used elsewhere. C# inlines const values into calling code, so a changed value reaches
 * other assemblies only after they are rebuilt.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorMediaImportEquipmentServiceDetailSingle
{


    public class SchemaDef
    {

        public const string TableOrViewName = "VendorMediaImportEquipmentServiceDetailSingle";

        public const string FdItemNumberorName = "Item_Number_or_Name";

        public const string FdEquipmentorServiceType = "Equipment_or_Service_Type";

        public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";

        public const string FdPartName = "Part_Name";

        public const string FdInstallDate = "Install_Date";

        public const string FdDeleteDate = "Delete_Date";

        public const string FdQuantity = "Quantity";

        public const string FdAmountBilled = "Amount_Billed";

        public const string FdOneTimeCost = "One_Time_Cost";

        public const string FdSerialNumber = "Serial_Number";

        public const string FdLocation = "Location";

        public const string FdBillFromDate = "Bill_From_Date";

        public const string FdBillToDate = "Bill_To_Date";

        public const string FdVendorEquipmentName = "Vendor_Equipment_Name";

        /// <summary>
        /// These three columns are joined words with no underscores, unlike the multi-word columns
        /// above, and must stay spelled exactly as in the view.
        /// </summary>
        public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";

        public const string FdVendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";

        public const string FdVendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";

    }

}
