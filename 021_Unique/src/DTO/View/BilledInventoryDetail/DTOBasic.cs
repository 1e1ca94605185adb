/*
 * Maps one row of the BilledInventoryDetail view to a flat typed object that carries billing
 * account, fiscal period, charge, item, site and organization columns together. Each property
 * names its column twice, once in each of the two Column attribute types, and whether the property
 * type is nullable decides if a missing value can be held. Copy gives a shallow duplicate, and
 * Query ties a generic query base to this type.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledInventoryDetail
{
	/// <summary>
	/// TableOrViewAttribute and TableName both name the view; changing one without the other would
	/// point the two mapping paths at different sources.
	/// </summary>
	[TableOrViewAttribute("BilledInventoryDetail")]
	[TableName("BilledInventoryDetail")]
    [ExplicitColumns]
	[Serializable]
    public class DTOBasic : IDTOBase, GUIDField
	{
	
		#region View Field
		
        /// <summary>
        /// GUID is a non-nullable Guid and stays Guid.Empty on a new instance until set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
		
        /// <summary>
        /// Account_Number is kept as text beside the BillingAccountGUID key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }
		
        /// <summary>
        /// Fiscal_Month is a Byte, so it holds 0 to 255 and is not nullable; no check against 1 to
        /// 12 is made here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Month")]
        [Unique.Lib.NPoco.Column("Fiscal_Month")]
        public Byte FiscalMonth { get; set; }
		
        /// <summary>
        /// Fiscal_Year is kept as text, so callers that compare or sort years work on strings
        /// unless they parse them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
        [Unique.Lib.NPoco.Column("Fiscal_Year")]
        public string FiscalYear { get; set; }
		
        /// <summary>
        /// OrganizationGUID is nullable, unlike BillingAccountGUID,
        /// EquipmentServiceAssignedItemGUID and BilledHistoryGUID, so a row may have no
        /// organization.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceAssignedItemGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceAssignedItemGUID")]
        public System.Guid EquipmentServiceAssignedItemGUID { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID { get; set; }
		
        /// <summary>
        /// All four charge amounts are nullable decimals; a null charge is not the same as 0, so
        /// any sum has to decide how to treat missing values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Charge")]
        [Unique.Lib.NPoco.Column("One_Time_Charge")]
        public decimal? OneTimeCharge { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_One_Time_Charge")]
        [Unique.Lib.NPoco.Column("Mission_Funded_One_Time_Charge")]
        public decimal? MissionFundedOneTimeCharge { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Recurring_Charge")]
        public decimal? RecurringCharge { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Mission_Funded_Recurring_Charge")]
        public decimal? MissionFundedRecurringCharge { get; set; }
		
        /// <summary>
        /// The recurring-charge billing period is nullable at both ends, and nothing here requires
        /// the from date to precede the to date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Bill_From_Date_For_Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Bill_From_Date_For_Recurring_Charge")]
        public DateTime? BillFromDateForRecurringCharge { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Bill_To_Date_For_Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Bill_To_Date_For_Recurring_Charge")]
        public DateTime? BillToDateForRecurringCharge { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Name")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Description")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Description")]
        public string EquipmentorServiceDescription { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Part_Name")]
        [Unique.Lib.NPoco.Column("Part_Name")]
        public string PartName { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Type")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Type")]
        public string EquipmentorServiceType { get; set; }
		
        /// <summary>
        /// Is_Service_Type is a nullable bool, so it has three states: true, false and null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Is_Service_Type")]
        [Unique.Lib.NPoco.Column("Is_Service_Type")]
        public bool? IsServiceType { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        [Unique.Lib.NPoco.Column("Install_Date")]
        public DateTime? InstallDate { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Site_Name")]
        [Unique.Lib.NPoco.Column("Site_Name")]
        public string SiteName { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Site_Code")]
        [Unique.Lib.NPoco.Column("Site_Code")]
        public string SiteCode { get; set; }
		
        /// <summary>
        /// SiteGUID may be null, and Site_Name and Site_Code, as strings, can be null too.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Serial_Number")]
        [Unique.Lib.NPoco.Column("Serial_Number")]
        public string SerialNumber { get; set; }
		
        /// <summary>
        /// Quantity is decimal?, allowing fractional and missing quantities.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Quantity")]
        [Unique.Lib.NPoco.Column("Quantity")]
        public decimal? Quantity { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Order_or_Trouble_Number")]
        [Unique.Lib.NPoco.Column("Order_or_Trouble_Number")]
        public string OrderorTroubleNumber { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Alternate_Order_Number")]
        [Unique.Lib.NPoco.Column("Alternate_Order_Number")]
        public string AlternateOrderNumber { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }
		
        /// <summary>
        /// Organization_Path and Organization_Abbreviation are plain strings; nothing here parses
        /// the path.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Organization_Abbreviation")]
        [Unique.Lib.NPoco.Column("Organization_Abbreviation")]
        public string OrganizationAbbreviation { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }
		
        /// <summary>
        /// Item_Type is a nullable Byte, 0 to 255 when present.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Type")]
        [Unique.Lib.NPoco.Column("Item_Type")]
        public Byte? ItemType { get; set; }
		
        /// <summary>
        /// TypeOfServiceGUID and Type_of_Service_ID are separate columns: a nullable key and a text
        /// identifier.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Type_of_Service_ID")]
        [Unique.Lib.NPoco.Column("Type_of_Service_ID")]
        public string TypeofServiceID { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Name")]
        public string VendorName { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Location")]
        [Unique.Lib.NPoco.Column("Location")]
        public string Location { get; set; }
		
        /// <summary>
        /// Is_Automatic_Adjustment is a non-nullable bool and is false on a new instance, while
        /// Is_Charge_Reimbursable below is nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Is_Automatic_Adjustment")]
        [Unique.Lib.NPoco.Column("Is_Automatic_Adjustment")]
        public bool IsAutomaticAdjustment { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Is_Charge_Reimbursable")]
        [Unique.Lib.NPoco.Column("Is_Charge_Reimbursable")]
        public bool? IsChargeReimbursable { get; set; }
		
		#endregion
		/// <summary>
		/// MemberwiseClone duplicates every property; since each is a value type, nullable value
		/// type or immutable string, edits to the copy never reach the original.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
	}


	/// <summary>
	/// Empty subclass that closes CommonQuery over this DTOBasic, so callers name a concrete query
	/// type for the view.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
		
	}
}
