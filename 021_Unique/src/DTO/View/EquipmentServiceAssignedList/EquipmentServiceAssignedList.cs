/*
 * Maps the EquipmentServiceAssignedList view. Each row combines an assigned item's GUIDs and two
 * charges with equipment or service details, site, organization, type of service, vendor and
 * billing account columns. This file has no SchemaDef class, so column names come only from
 * SchemaName's instance methods or the literals in the attributes. SchemaName can prefix each name
 * with the view name for SQL text, DTOBasic is the row filled through its TableName and Column
 * attributes, and Query binds CommonQuery to DTOBasic. Every name is written separately in
 * SchemaName and in both attributes of its property, so a rename must be made in all three places.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;



namespace Unique.DTO.View.EquipmentServiceAssignedList
{
    /// <summary>
    /// There are no const names for this view. An attribute argument or case label that needs a
    /// column name must use a literal, since these instance methods cannot appear where a constant
    /// is required.
    /// </summary>
    public class SchemaName
    {    
        /// <summary>
        /// Must match the TableOrView and TableName arguments on DTOBasic. Every Fn method calls
        /// this when includeTableName is true.
        /// </summary>
        public string TableOrViewName()
        {
            return "EquipmentServiceAssignedList";
        }

        /// <summary>
        /// Every Fn method here follows this pattern. FnGUID() returns "GUID", and FnGUID(true)
        /// returns "EquipmentServiceAssignedList.GUID", with the view name inserted as is and no
        /// brackets or schema prefix.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fnName = "GUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// OrganizationGUID maps to Nullable&lt;Guid&gt;, while EquipmentServiceAssignedItemGUID,
        /// BilledHistoryGUID and BillingAccountGUID are plain Guid values on DTOBasic.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fnName = "OrganizationGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnEquipmentServiceAssignedItemGUID(bool includeTableName = false)
        {
            string fnName = "EquipmentServiceAssignedItemGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            string fnName = "BilledHistoryGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// NonMissionFundedCharge and MissionFundedCharge map to non-nullable decimal, so they can
        /// be added without null checks. For example, 12.50 plus 7.50 gives 20.00, keeping
        /// decimal's exact base-10 scale.
        /// </summary>
        public string FnNonMissionFundedCharge(bool includeTableName = false)
        {
            string fnName = "NonMissionFundedCharge";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnMissionFundedCharge(bool includeTableName = false)
        {
            string fnName = "MissionFundedCharge";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// Is_Automatic_Adjustment is a plain Boolean on DTOBasic, whereas Is_Service_Type and
        /// Is_Charge_Reimbursable are Nullable&lt;Boolean&gt;.
        /// </summary>
        public string FnIsAutomaticAdjustment(bool includeTableName = false)
        {
            string fnName = "Is_Automatic_Adjustment";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnEquipmentorServiceName(bool includeTableName = false)
        {
            string fnName = "Equipment_or_Service_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnEquipmentorServiceDescription(bool includeTableName = false)
        {
            string fnName = "Equipment_or_Service_Description";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnPartName(bool includeTableName = false)
        {
            string fnName = "Part_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// This column uses a lowercase or, while EquipmentAndServicesByTotalAvailable spells its
        /// type column Equipment_Or_Service_Type. The two DTO properties also differ in case:
        /// EquipmentorServiceType here and EquipmentOrServiceType there.
        /// </summary>
        public string FnEquipmentorServiceType(bool includeTableName = false)
        {
            string fnName = "Equipment_or_Service_Type";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// Maps to Nullable&lt;Boolean&gt; here but to a plain Boolean in
        /// EquipmentAndServicesByTotalAvailable. Testing dto.IsServiceType == true treats null as
        /// false, while casting it to bool throws InvalidOperationException on null.
        /// </summary>
        public string FnIsServiceType(bool includeTableName = false)
        {
            string fnName = "Is_Service_Type";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// Install_Date maps to Nullable&lt;DateTime&gt;, so check HasValue before using it in date
        /// arithmetic.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string fnName = "Install_Date";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnSiteName(bool includeTableName = false)
        {
            string fnName = "Site_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// Site_Name and Site_Code are strings and SiteGUID is a Nullable&lt;Guid&gt;, so any of
        /// the three can be null on a row.
        /// </summary>
        public string FnSiteCode(bool includeTableName = false)
        {
            string fnName = "Site_Code";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string fnName = "SiteGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnSerialNumber(bool includeTableName = false)
        {
            string fnName = "Serial_Number";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// Quantity maps to Nullable&lt;decimal&gt; rather than an integer, so fractional amounts
        /// fit. Arithmetic with a null operand, such as Quantity * 3, yields null rather than
        /// throwing.
        /// </summary>
        public string FnQuantity(bool includeTableName = false)
        {
            string fnName = "Quantity";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnOrderorTroubleNumber(bool includeTableName = false)
        {
            string fnName = "Order_or_Trouble_Number";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnBuildingName(bool includeTableName = false)
        {
            string fnName = "Building_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnOrganization(bool includeTableName = false)
        {
            string fnName = "Organization";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnOrganizationPath(bool includeTableName = false)
        {
            string fnName = "Organization_Path";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnOrganizationAbbreviation(bool includeTableName = false)
        {
            string fnName = "Organization_Abbreviation";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnItemNumberorName(bool includeTableName = false)
        {
            string fnName = "Item_Number_or_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// Item_Type maps to Nullable&lt;byte&gt;, so it is null or a value from 0 to 255. No
        /// meaning is assigned to those values here.
        /// </summary>
        public string FnItemType(bool includeTableName = false)
        {
            string fnName = "Item_Type";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// TypeOfServiceGUID, a Nullable&lt;Guid&gt;, and Type_of_Service_ID, a string, are
        /// separate columns with different spelling conventions, so pick the method that matches
        /// the column needed.
        /// </summary>
        public string FnTypeOfServiceGUID(bool includeTableName = false)
        {
            string fnName = "TypeOfServiceGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// Is_Charge_Reimbursable maps to Nullable&lt;Boolean&gt;, so it has three states: true,
        /// false and null.
        /// </summary>
        public string FnIsChargeReimbursable(bool includeTableName = false)
        {
            string fnName = "Is_Charge_Reimbursable";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnTypeofServiceID(bool includeTableName = false)
        {
            string fnName = "Type_of_Service_ID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnVendorName(bool includeTableName = false)
        {
            string fnName = "Vendor_Name";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnLocation(bool includeTableName = false)
        {
            string fnName = "Location";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// IsRecurring maps to an Int32, not a bool. C# has no implicit int-to-bool conversion, so
        /// code must compare it against a number rather than use it directly as a condition.
        /// </summary>
        public string FnIsRecurring(bool includeTableName = false)
        {
            string fnName = "IsRecurring";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        /// <summary>
        /// BillingAccountGUID is a non-nullable Guid on DTOBasic, while Account_Number below is a
        /// string.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string fnName = "BillingAccountGUID";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            string fnName = "Account_Number";
            if (includeTableName == true) fnName = TableOrViewName() + "." + fnName;
            return fnName;
        }
    }

    /// <summary>
    /// TableOrView here and TableOrViewAttribute in the other view files name the same attribute,
    /// since C# lets the Attribute suffix be omitted. ExplicitColumns makes the NPoco-style mapper
    /// read only members that carry its Column attribute, so every new property needs that
    /// attribute and its Utilities.DTO.Reflection.Column twin.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView("EquipmentServiceAssignedList")]
	[TableName("EquipmentServiceAssignedList")]
	[ExplicitColumns]
    public class DTOBasic:IDTOBase,GUIDField
    {        
        /// <summary>
        /// Gets or sets the GUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID{get;set;}

        /// <summary>
        /// Gets or sets the OrganizationGUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Column("OrganizationGUID")]
        public Nullable<Guid> OrganizationGUID{get;set;}

        /// <summary>
        /// Gets or sets the EquipmentServiceAssignedItemGUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("EquipmentServiceAssignedItemGUID")]
        [Column("EquipmentServiceAssignedItemGUID")]
        public Guid EquipmentServiceAssignedItemGUID{get;set;}

        /// <summary>
        /// Gets or sets the BilledHistoryGUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Column("BilledHistoryGUID")]
        public Guid BilledHistoryGUID{get;set;}

        /// <summary>
        /// Gets or sets the NonMissionFundedCharge
        /// </summary>
        [Utilities.DTO.Reflection.Column("NonMissionFundedCharge")]
        [Column("NonMissionFundedCharge")]
        public decimal NonMissionFundedCharge{get;set;}

        /// <summary>
        /// Gets or sets the MissionFundedCharge
        /// </summary>
        [Utilities.DTO.Reflection.Column("MissionFundedCharge")]
        [Column("MissionFundedCharge")]
        public decimal MissionFundedCharge{get;set;}

        /// <summary>
        /// Gets or sets the IsAutomaticAdjustment
        /// </summary>
        [Utilities.DTO.Reflection.Column("Is_Automatic_Adjustment")]
        [Column("Is_Automatic_Adjustment")]
        public Boolean IsAutomaticAdjustment{get;set;}

        /// <summary>
        /// Gets or sets the EquipmentorServiceName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Equipment_or_Service_Name")]
        [Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName{get;set;}

        /// <summary>
        /// Gets or sets the EquipmentorServiceDescription
        /// </summary>
        [Utilities.DTO.Reflection.Column("Equipment_or_Service_Description")]
        [Column("Equipment_or_Service_Description")]
        public string EquipmentorServiceDescription{get;set;}

        /// <summary>
        /// Gets or sets the PartName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Part_Name")]
        [Column("Part_Name")]
        public string PartName{get;set;}

        /// <summary>
        /// Gets or sets the EquipmentorServiceType
        /// </summary>
        [Utilities.DTO.Reflection.Column("Equipment_or_Service_Type")]
        [Column("Equipment_or_Service_Type")]
        public string EquipmentorServiceType{get;set;}

        /// <summary>
        /// Gets or sets the IsServiceType
        /// </summary>
        [Utilities.DTO.Reflection.Column("Is_Service_Type")]
        [Column("Is_Service_Type")]
        public Nullable<Boolean> IsServiceType{get;set;}

        /// <summary>
        /// Gets or sets the InstallDate
        /// </summary>
        [Utilities.DTO.Reflection.Column("Install_Date")]
        [Column("Install_Date")]
        public Nullable<DateTime> InstallDate{get;set;}

        /// <summary>
        /// Gets or sets the SiteName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Site_Name")]
        [Column("Site_Name")]
        public string SiteName{get;set;}

        /// <summary>
        /// Gets or sets the SiteCode
        /// </summary>
        [Utilities.DTO.Reflection.Column("Site_Code")]
        [Column("Site_Code")]
        public string SiteCode{get;set;}

        /// <summary>
        /// Gets or sets the SiteGUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("SiteGUID")]
        [Column("SiteGUID")]
        public Nullable<Guid> SiteGUID{get;set;}

        /// <summary>
        /// Gets or sets the SerialNumber
        /// </summary>
        [Utilities.DTO.Reflection.Column("Serial_Number")]
        [Column("Serial_Number")]
        public string SerialNumber{get;set;}

        /// <summary>
        /// Gets or sets the Quantity
        /// </summary>
        [Utilities.DTO.Reflection.Column("Quantity")]
        [Column("Quantity")]
        public Nullable<decimal> Quantity{get;set;}

        /// <summary>
        /// Gets or sets the OrderorTroubleNumber
        /// </summary>
        [Utilities.DTO.Reflection.Column("Order_or_Trouble_Number")]
        [Column("Order_or_Trouble_Number")]
        public string OrderorTroubleNumber{get;set;}

        /// <summary>
        /// Gets or sets the BuildingName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Building_Name")]
        [Column("Building_Name")]
        public string BuildingName{get;set;}

        /// <summary>
        /// Gets or sets the Organization
        /// </summary>
        [Utilities.DTO.Reflection.Column("Organization")]
        [Column("Organization")]
        public string Organization{get;set;}

        /// <summary>
        /// Gets or sets the OrganizationPath
        /// </summary>
        [Utilities.DTO.Reflection.Column("Organization_Path")]
        [Column("Organization_Path")]
        public string OrganizationPath{get;set;}

        /// <summary>
        /// Gets or sets the OrganizationAbbreviation
        /// </summary>
        [Utilities.DTO.Reflection.Column("Organization_Abbreviation")]
        [Column("Organization_Abbreviation")]
        public string OrganizationAbbreviation{get;set;}

        /// <summary>
        /// Gets or sets the ItemNumberorName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Column("Item_Number_or_Name")]
        public string ItemNumberorName{get;set;}

        /// <summary>
        /// Gets or sets the ItemType
        /// </summary>
        [Utilities.DTO.Reflection.Column("Item_Type")]
        [Column("Item_Type")]
        public Nullable<byte> ItemType{get;set;}

        /// <summary>
        /// Gets or sets the TypeOfServiceGUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Column("TypeOfServiceGUID")]
        public Nullable<Guid> TypeOfServiceGUID{get;set;}

        /// <summary>
        /// Gets or sets the IsChargeReimbursable
        /// </summary>
        [Utilities.DTO.Reflection.Column("Is_Charge_Reimbursable")]
        [Column("Is_Charge_Reimbursable")]
        public Nullable<Boolean> IsChargeReimbursable{get;set;}

        /// <summary>
        /// Gets or sets the TypeofServiceID
        /// </summary>
        [Utilities.DTO.Reflection.Column("Type_of_Service_ID")]
        [Column("Type_of_Service_ID")]
        public string TypeofServiceID{get;set;}

        /// <summary>
        /// Gets or sets the VendorName
        /// </summary>
        [Utilities.DTO.Reflection.Column("Vendor_Name")]
        [Column("Vendor_Name")]
        public string VendorName{get;set;}

        /// <summary>
        /// Gets or sets the Location
        /// </summary>
        [Utilities.DTO.Reflection.Column("Location")]
        [Column("Location")]
        public string Location{get;set;}

        /// <summary>
        /// Gets or sets the IsRecurring
        /// </summary>
        [Utilities.DTO.Reflection.Column("IsRecurring")]
        [Column("IsRecurring")]
        public Int32 IsRecurring{get;set;}

        /// <summary>
        /// Gets or sets the BillingAccountGUID
        /// </summary>
        [Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Column("BillingAccountGUID")]
        public Guid BillingAccountGUID{get;set;}

        /// <summary>
        /// Gets or sets the AccountNumber
        /// </summary>
        [Utilities.DTO.Reflection.Column("Account_Number")]
        [Column("Account_Number")]
        public string AccountNumber{get;set;}
        
        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every property is a value type, a Nullable of one,
        /// or an immutable string, so an edit to the copy, such as setting Quantity, does not reach
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    /// <summary>
    /// Carries no members. CommonQuery supplies the behaviour, and this class only fixes the row
    /// type to this DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
