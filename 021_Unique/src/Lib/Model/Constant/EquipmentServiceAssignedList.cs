/*
 * Names the fields of a row in the assigned equipment and services list. These cover the
 * organization and assigned-item links and the billing history reference. They also cover
 * mission-funded and non-mission-funded charges, item names and types, install date, site details,
 * serial number and quantity, and organization naming. Type of service, vendor, location,
 * recurrence and billing account complete the row. Each field is defined once in Field. Fields
 * gathers all thirty-three in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceAssignedList
    {
        public const string TableName = "EquipmentServiceAssignedList";

        /// <summary>
        /// Thirty-three entries from GUID to Account_Number. The order follows the Field
        /// declarations, so positions in the two agree.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.OrganizationGUID, 
            Field.EquipmentServiceAssignedItemGUID,
            Field.BilledHistoryGUID,
            Field.NonMissionFundedCharge, 
            Field.MissionFundedCharge, 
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
            Field.Building_Name,
            Field.Organization,
            Field.Organization_Path,
            Field.Organization_Abbreviation,
            Field.Item_Number_or_Name,
            Field.Item_Type,
            Field.TypeOfServiceGUID,
            Field.Is_Charge_Reimbursable,
            Field.Type_of_Service_ID,
            Field.Vendor_Name,
            Field.Location,
            Field.IsRecurring,
            Field.BillingAccountGUID,
            Field.Account_Number
        };

        public static class Field
        {
			public const string GUID = "GUID";
			/// <summary>
			/// One of four GUID references here, with SiteGUID, TypeOfServiceGUID and
			/// BillingAccountGUID. Organization, Organization_Path and Organization_Abbreviation
			/// hold the organization's names as text.
			/// </summary>
			public const string OrganizationGUID = "OrganizationGUID";
			/// <summary>
			/// Same text as the GUID field name that other code would use for an
			/// EquipmentServiceAssignedItem reference.
			/// </summary>
			public const string EquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			/// <summary>
			/// The charge is split into two fields, NonMissionFundedCharge and MissionFundedCharge,
			/// rather than one amount with a flag.
			/// </summary>
			public const string NonMissionFundedCharge = "NonMissionFundedCharge";
			public const string MissionFundedCharge = "MissionFundedCharge";
			public const string Is_Automatic_Adjustment = "Is_Automatic_Adjustment";
			public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
			public const string Equipment_or_Service_Description = "Equipment_or_Service_Description";
			public const string Part_Name = "Part_Name";
			/// <summary>
			/// Lowercase "or" here. EquipmentServiceAssignedViewWithoutSetButton and the stock
			/// classes use "Or", so these strings are not equal.
			/// </summary>
			public const string Equipment_or_Service_Type = "Equipment_or_Service_Type";
			public const string Is_Service_Type = "Is_Service_Type";
			public const string Install_Date = "Install_Date";
			public const string Site_Name = "Site_Name";
			public const string Site_Code = "Site_Code";
			public const string SiteGUID = "SiteGUID";
			public const string Serial_Number = "Serial_Number";
			public const string Quantity = "Quantity";
			public const string Order_or_Trouble_Number = "Order_or_Trouble_Number";
			public const string Building_Name = "Building_Name";
			public const string Organization = "Organization";
			public const string Organization_Path = "Organization_Path";
			public const string Organization_Abbreviation = "Organization_Abbreviation";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Item_Type = "Item_Type";
			public const string TypeOfServiceGUID = "TypeOfServiceGUID";
			public const string Is_Charge_Reimbursable = "Is_Charge_Reimbursable";
			/// <summary>
			/// Present alongside TypeOfServiceGUID, with lowercase "of" as in
			/// DynamicBillingSubtotal.
			/// </summary>
			public const string Type_of_Service_ID = "Type_of_Service_ID";
			public const string Vendor_Name = "Vendor_Name";
			public const string Location = "Location";
			/// <summary>
			/// Written without underscores, unlike the Is_ flags such as Is_Service_Type and
			/// Is_Charge_Reimbursable.
			/// </summary>
			public const string IsRecurring = "IsRecurring";
			/// <summary>
			/// BillingAccountGUID and Account_Number close the list, giving the account both as a
			/// reference and as text.
			/// </summary>
			public const string BillingAccountGUID = "BillingAccountGUID";
			public const string Account_Number = "Account_Number";
        }
    }
}
