/*
 * Holds the names for the EquipmentServiceBilledRecurring record set: TableName, one Field
 * constant for each of 35 field names, and a Fields array of all 35 in declaration order. It
 * matches EquipmentServiceBilledOneTime name for name except for five entries. Recurring_Charge
 * and Mission_Funded_Recurring_Charge replace the one-time charge pair, and Bill_From_Date,
 * Bill_To_Date and BilledAssignmentAccountGUID appear only here.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceBilledRecurring {
        /// <summary>
        /// A const, so readers in other assemblies keep the old text until they are recompiled
        /// after a change.
        /// </summary>
        public const string TableName = "EquipmentServiceBilledRecurring";

        /// <summary>
        /// Entries follow the Field declarations one for one, 35 in all. Adding a Field constant
        /// does not grow this array, so both lists have to be edited. The array is one shared
        /// instance, and readonly does not stop its elements from being overwritten.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID,
            Field.OrganizationGUID,
            Field.EquipmentServiceAssignedItemGUID,
            Field.BilledHistoryGUID,
            Field.Recurring_Charge,
            Field.Mission_Funded_Recurring_Charge,
            Field.Bill_From_Date,
            Field.Bill_To_Date,
            Field.Is_Automatic_Adjustment,
            Field.BilledAssignmentAccountGUID,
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
        /// Every value equals its identifier's spelling, so a constant and the name it stands for
        /// read the same in code.
        /// </summary>
        public static class Field {

            public const string GUID = "GUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string EquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            /// <summary>
            /// These two charge names sit where EquipmentServiceBilledOneTime has One_Time_Charge
            /// and Mission_Funded_One_Time_Charge. GUID through BilledHistoryGUID before them are
            /// the same four names in both classes.
            /// </summary>
            public const string Recurring_Charge = "Recurring_Charge";
            public const string Mission_Funded_Recurring_Charge = "Mission_Funded_Recurring_Charge";
            /// <summary>
            /// Bill_From_Date and Bill_To_Date come right after the charge pair and before
            /// Is_Automatic_Adjustment, both here and in Fields.
            /// </summary>
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Is_Automatic_Adjustment = "Is_Automatic_Adjustment";
            /// <summary>
            /// BilledAssignmentAccountGUID follows Is_Automatic_Adjustment in both lists and has no
            /// counterpart in EquipmentServiceBilledOneTime. From Equipment_or_Service_Name on, the
            /// remaining 25 names match that class in the same order.
            /// </summary>
            public const string BilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";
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
