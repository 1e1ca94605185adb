using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.Helper;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DTOCore.Reflection;
using Unique.Utilities.DTO.Field;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledInventoryDetail
{
	/// <summary>
	/// Row of the BilledInventoryDetail view. Each property carries two name attributes,
	/// ColumnAttribute and NPoco's Column, and both must give the same column name that SchemaName
	/// returns. With ExplicitColumns, NPoco maps only properties that have [Column]. A property
	/// added without it stays unmapped.
	/// </summary>
	[TableOrViewAttribute("BilledInventoryDetail")]
	[TableName("BilledInventoryDetail")]
    [ExplicitColumns]
	[Serializable]
    public class DTOBasic : IDTOBase, GUIDField
	{
	
		#region View Field
		
        [ColumnAttribute("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }
		
        [ColumnAttribute("Account_Number")]
        [Column("Account_Number")]
        public string AccountNumber { get; set; }
		
        [ColumnAttribute("BillingAccountGUID")]
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }
		
        /// <summary>
        /// Fiscal_Month maps to a non-nullable byte and Fiscal_Year to a string, so every row is
        /// expected to carry a month.
        /// </summary>
        [ColumnAttribute("Fiscal_Month")]
        [Column("Fiscal_Month")]
        public Byte FiscalMonth { get; set; }
		
        [ColumnAttribute("Fiscal_Year")]
        [Column("Fiscal_Year")]
        public string FiscalYear { get; set; }
		
        [ColumnAttribute("OrganizationGUID")]
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
		
        [ColumnAttribute("EquipmentServiceAssignedItemGUID")]
        [Column("EquipmentServiceAssignedItemGUID")]
        public System.Guid EquipmentServiceAssignedItemGUID { get; set; }
		
        [ColumnAttribute("BilledHistoryGUID")]
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID { get; set; }
		
        /// <summary>
        /// All four charge amounts are decimal?. Lifted arithmetic with a null operand yields null:
        /// for example, 12.50m + null gives null, not 12.50. Sums over these properties therefore
        /// have to handle null explicitly.
        /// </summary>
        [ColumnAttribute("One_Time_Charge")]
        [Column("One_Time_Charge")]
        public decimal? OneTimeCharge { get; set; }
		
        [ColumnAttribute("Mission_Funded_One_Time_Charge")]
        [Column("Mission_Funded_One_Time_Charge")]
        public decimal? MissionFundedOneTimeCharge { get; set; }
		
        [ColumnAttribute("Recurring_Charge")]
        [Column("Recurring_Charge")]
        public decimal? RecurringCharge { get; set; }
		
        [ColumnAttribute("Mission_Funded_Recurring_Charge")]
        [Column("Mission_Funded_Recurring_Charge")]
        public decimal? MissionFundedRecurringCharge { get; set; }
		
        [ColumnAttribute("Bill_From_Date_For_Recurring_Charge")]
        [Column("Bill_From_Date_For_Recurring_Charge")]
        public DateTime? BillFromDateForRecurringCharge { get; set; }
		
        [ColumnAttribute("Bill_To_Date_For_Recurring_Charge")]
        [Column("Bill_To_Date_For_Recurring_Charge")]
        public DateTime? BillToDateForRecurringCharge { get; set; }
		
        [ColumnAttribute("Equipment_or_Service_Name")]
        [Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName { get; set; }
		
        [ColumnAttribute("Equipment_or_Service_Description")]
        [Column("Equipment_or_Service_Description")]
        public string EquipmentorServiceDescription { get; set; }
		
        [ColumnAttribute("Part_Name")]
        [Column("Part_Name")]
        public string PartName { get; set; }
		
        [ColumnAttribute("Equipment_or_Service_Type")]
        [Column("Equipment_or_Service_Type")]
        public string EquipmentorServiceType { get; set; }
		
        [ColumnAttribute("Is_Service_Type")]
        [Column("Is_Service_Type")]
        public bool? IsServiceType { get; set; }
		
        [ColumnAttribute("Install_Date")]
        [Column("Install_Date")]
        public DateTime? InstallDate { get; set; }
		
        [ColumnAttribute("Site_Name")]
        [Column("Site_Name")]
        public string SiteName { get; set; }
		
        [ColumnAttribute("Site_Code")]
        [Column("Site_Code")]
        public string SiteCode { get; set; }
		
        [ColumnAttribute("SiteGUID")]
        [Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }
		
        [ColumnAttribute("Serial_Number")]
        [Column("Serial_Number")]
        public string SerialNumber { get; set; }
		
        [ColumnAttribute("Quantity")]
        [Column("Quantity")]
        public decimal? Quantity { get; set; }
		
        [ColumnAttribute("Order_or_Trouble_Number")]
        [Column("Order_or_Trouble_Number")]
        public string OrderorTroubleNumber { get; set; }
		
        [ColumnAttribute("Alternate_Order_Number")]
        [Column("Alternate_Order_Number")]
        public string AlternateOrderNumber { get; set; }
		
        [ColumnAttribute("Building_Name")]
        [Column("Building_Name")]
        public string BuildingName { get; set; }
		
        [ColumnAttribute("Organization_Name")]
        [Column("Organization_Name")]
        public string OrganizationName { get; set; }
		
        [ColumnAttribute("Organization_Path")]
        [Column("Organization_Path")]
        public string OrganizationPath { get; set; }
		
        [ColumnAttribute("Organization_Abbreviation")]
        [Column("Organization_Abbreviation")]
        public string OrganizationAbbreviation { get; set; }
		
        [ColumnAttribute("Item_Number_or_Name")]
        [Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }
		
        /// <summary>
        /// Item_Type is a nullable byte, unlike Fiscal_Month, which is declared non-nullable.
        /// </summary>
        [ColumnAttribute("Item_Type")]
        [Column("Item_Type")]
        public Byte? ItemType { get; set; }
		
        [ColumnAttribute("TypeOfServiceGUID")]
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID { get; set; }
		
        [ColumnAttribute("Type_of_Service_ID")]
        [Column("Type_of_Service_ID")]
        public string TypeofServiceID { get; set; }
		
        [ColumnAttribute("Vendor_Name")]
        [Column("Vendor_Name")]
        public string VendorName { get; set; }
		
        [ColumnAttribute("Location")]
        [Column("Location")]
        public string Location { get; set; }
		
        /// <summary>
        /// Is_Automatic_Adjustment is a plain bool, while Is_Service_Type and
        /// Is_Charge_Reimbursable are bool?. Tests on the nullable ones need == true or
        /// GetValueOrDefault().
        /// </summary>
        [ColumnAttribute("Is_Automatic_Adjustment")]
        [Column("Is_Automatic_Adjustment")]
        public bool IsAutomaticAdjustment { get; set; }
		
        [ColumnAttribute("Is_Charge_Reimbursable")]
        [Column("Is_Charge_Reimbursable")]
        public bool? IsChargeReimbursable { get; set; }
		
		#endregion
		/// <summary>
		/// Shallow copy via MemberwiseClone. Every property is a value type or an immutable string,
		/// so the copy shares nothing mutable with the original.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
	}


	/// <summary>
	/// Adds no members. Querying this view goes through CommonQuery bound to this DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
		
	}
}
