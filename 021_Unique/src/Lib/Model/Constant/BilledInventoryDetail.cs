/*
 * Names the BilledInventoryDetail table and its 39 columns as string constants whose values equal
 * their identifiers. Field supplies each column singly, and Fields lists all 39 in declaration
 * order, the widest column set among these tables. The names mix columns ending in GUID, such as
 * BillingAccountGUID and SiteGUID, with plain-text columns such as Account_Number, Site_Name and
 * Organization_Name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledInventoryDetail
    {
        public const string TableName = "BilledInventoryDetail";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Account_Number = "Account_Number";
            public const string BillingAccountGUID = "BillingAccountGUID";
            /// <summary>
            /// Fiscal_Month and Fiscal_Year are two separate columns here. BillingAccount refers to
            /// a fiscal year only through FiscalYearGUID.
            /// </summary>
            public const string Fiscal_Month = "Fiscal_Month";
            public const string Fiscal_Year = "Fiscal_Year";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string EquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            /// <summary>
            /// One-time and recurring charges each have a mission-funded partner column. This table
            /// declares no call charge column.
            /// </summary>
            public const string One_Time_Charge = "One_Time_Charge";
            public const string Mission_Funded_One_Time_Charge = "Mission_Funded_One_Time_Charge";
            public const string Recurring_Charge = "Recurring_Charge";
            public const string Mission_Funded_Recurring_Charge = "Mission_Funded_Recurring_Charge";
            /// <summary>
            /// These two date columns are named for the recurring charge only. The table has no
            /// separate date pair for the one-time charge.
            /// </summary>
            public const string Bill_From_Date_For_Recurring_Charge = "Bill_From_Date_For_Recurring_Charge";
            public const string Bill_To_Date_For_Recurring_Charge = "Bill_To_Date_For_Recurring_Charge";
            public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
            public const string Equipment_or_Service_Description = "Equipment_or_Service_Description";
            public const string Part_Name = "Part_Name";
            public const string Equipment_or_Service_Type = "Equipment_or_Service_Type";
            public const string Is_Service_Type = "Is_Service_Type";
            public const string Install_Date = "Install_Date";
            public const string Site_Name = "Site_Name";
            public const string Site_Code = "Site_Code";
            public const string SiteGUID = "SiteGUID";
            /// <summary>
            /// Quantity also appears, with the same text, in the two equipment-by-extension-date
            /// tables.
            /// </summary>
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
            /// <summary>
            /// TypeOfServiceGUID and Type_of_Service_ID differ in both casing and underscores, so
            /// their values must be written exactly as given here.
            /// </summary>
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string Type_of_Service_ID = "Type_of_Service_ID";
            public const string Vendor_Name = "Vendor_Name";
            public const string Location = "Location";
            public const string Is_Automatic_Adjustment = "Is_Automatic_Adjustment";
            public const string Is_Charge_Reimbursable = "Is_Charge_Reimbursable";
        }

        /// <summary>
        /// Fields is a static readonly array, so the reference is fixed, but its 39 entries are
        /// shared by every reader and are not themselves read-only. Positions follow Field, so
        /// Item_Number_or_Name is entry 32, counting from 1.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Account_Number,
            Field.BillingAccountGUID,
            Field.Fiscal_Month,
            Field.Fiscal_Year,
            Field.OrganizationGUID,
            Field.EquipmentServiceAssignedItemGUID,
            Field.BilledHistoryGUID,
            Field.One_Time_Charge,
            Field.Mission_Funded_One_Time_Charge,
            Field.Recurring_Charge,
            Field.Mission_Funded_Recurring_Charge,
            Field.Bill_From_Date_For_Recurring_Charge,
            Field.Bill_To_Date_For_Recurring_Charge,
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
            Field.Type_of_Service_ID,
            Field.Vendor_Name,
            Field.Location,
            Field.Is_Automatic_Adjustment,
            Field.Is_Charge_Reimbursable,
        };
    }
}
