/*
 * Holds the names for the EquipmentServiceBilledOneTime record set as compile-time strings.
 * TableName names the set, the nested Field class gives each of its 32 field names one constant,
 * and Fields gathers those constants into one array in a fixed order. Nothing is computed and no
 * call order is needed. The array is filled once by the static initializer, before Fields is first
 * read.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceBilledOneTime {
        /// <summary>
        /// As a const, this text is copied into every assembly that reads it when that assembly is
        /// compiled, so a change here reaches other assemblies only after they are rebuilt.
        /// </summary>
        public const string TableName = "EquipmentServiceBilledOneTime";

        /// <summary>
        /// Lists all 32 Field constants in the order they are declared below. Nothing ties the two
        /// lists together, so a name added to Field stays out of this array until it is also added
        /// here. Readonly fixes only the array reference: any caller can still overwrite an
        /// element, and every other reader then sees the new value.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID,
            Field.OrganizationGUID,
            Field.EquipmentServiceAssignedItemGUID,
            Field.BilledHistoryGUID,
            Field.One_Time_Charge,
            Field.Mission_Funded_One_Time_Charge,
            Field.Is_Automatic_Adjustment,
            Field.Equipment_or_Service_Name,
            Field.Equipment_or_Service_Description,
            Field.Part_Name,
            Field.Equipment_or_Service_Type,
            Field.Is_Service_Type,
            Field.Install_Date,
            Field.Site_Name,
            Field.Site_Code,
            Field.SiteGUID,
            Field.Serial_Number,
            Field.Quantity,
            Field.Order_or_Trouble_Number,
            Field.Alternate_Order_Number,
            Field.Building_Name,
            Field.Organization_Name,
            Field.Organization_Path,
            Field.Organization_Abbreviation,
            Field.Item_Number_or_Name,
            Field.Item_Type,
            Field.TypeOfServiceGUID,
            Field.Is_Charge_Reimbursable,
            Field.Type_of_Service_ID,
            Field.Vendor_Name,
            Field.Location,
            Field.Unit_Cost
        };

        /// <summary>
        /// Each constant's value is spelled exactly like its identifier. The same strings in other
        /// classes are separate declarations, so renaming one here leaves the matching name
        /// elsewhere unchanged.
        /// </summary>
        public static class Field {

            public const string GUID = "GUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string EquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            /// <summary>
            /// One_Time_Charge and Mission_Funded_One_Time_Charge fill the slots that
            /// EquipmentServiceBilledRecurring gives to its recurring charge pair. The names before
            /// and after them match that class.
            /// </summary>
            public const string One_Time_Charge = "One_Time_Charge";
            public const string Mission_Funded_One_Time_Charge = "Mission_Funded_One_Time_Charge";
            public const string Is_Automatic_Adjustment = "Is_Automatic_Adjustment";
            public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
            public const string Equipment_or_Service_Description = "Equipment_or_Service_Description";
            public const string Part_Name = "Part_Name";
            public const string Equipment_or_Service_Type = "Equipment_or_Service_Type";
            public const string Is_Service_Type = "Is_Service_Type";
            public const string Install_Date = "Install_Date";
            public const string Site_Name = "Site_Name";
            public const string Site_Code = "Site_Code";
            public const string SiteGUID = "SiteGUID";
            public const string Serial_Number = "Serial_Number";
            public const string Quantity = "Quantity";
            public const string Order_or_Trouble_Number = "Order_or_Trouble_Number";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Building_Name = "Building_Name";
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
            public const string Organization_Abbreviation = "Organization_Abbreviation";
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Item_Type = "Item_Type";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string Is_Charge_Reimbursable = "Is_Charge_Reimbursable";
            public const string Type_of_Service_ID = "Type_of_Service_ID";
            public const string Vendor_Name = "Vendor_Name";
            public const string Location = "Location";
            public const string Unit_Cost = "Unit_Cost";
        }
    }
}
