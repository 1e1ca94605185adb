/*
 * Maps the AssignedInvReportEquipmentServiceItem view with the same SchemaDef, SchemaName,
 * DTOBasic and empty Query layout. Most columns are nullable in DTOBasic, so callers must check
 * HasValue before using a GUID, date, quantity or cost. EquipmentServiceAssignedItemGUID,
 * BilledAssignmentGUID and InstallDate are the exceptions, declared as plain value types. The
 * EquipmentServiceAssignedItemGUID column name also appears in the billed-charges and work-order
 * views.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.AssignedInvReportEquipmentServiceItem
{
	public class SchemaDef
	{
		public const string TableOrViewName="AssignedInvReportEquipmentServiceItem";
		/// <summary>
		/// Here GUID is only a column name: unlike AssignmentList, this DTO does not implement
		/// GUIDField, so code written against that interface cannot take these rows.
		/// </summary>
		public const string FdGUID="GUID";
		public const string FdSiteGUID="SiteGUID";
		public const string FdSite="Site";
		public const string FdEquipmentServiceAssignedItemGUID="EquipmentServiceAssignedItemGUID";
		public const string FdBilledAssignmentGUID="BilledAssignmentGUID";
		public const string FdEquipmentName="Equipment_Name";
		public const string FdSerialNumber="Serial_Number";
		public const string FdItemNumberorName="Item_Number_or_Name";
		public const string FdItemDeleteDate="Item_Delete_Date";
		public const string FdQuantity="Quantity";
		public const string FdCategory="Category";
		public const string FdBillableCostTypeName="Billable_Cost_Type_Name";
		public const string FdTypeOfServiceGUID="TypeOfServiceGUID";
		public const string FdInstallDate="Install_Date";
		public const string FdDeleteDate="Delete_Date";
		public const string FdTechnicianGUID="TechnicianGUID";
		public const string FdItemType="Item_Type";
		public const string FdOneTimeCost="One_Time_Cost";
		public const string FdRecurringCost="Recurring_Cost";
	}

	/// <summary>
	/// SchemaName must be instantiated to get names. For example, new
	/// SchemaName().FnSerialNumber(true) returns
	/// "AssignedInvReportEquipmentServiceItem.Serial_Number". The qualified form keeps SQL
	/// unambiguous when this view is joined with another that has a column of the same name, such
	/// as Item_Type or GUID.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() {return "AssignedInvReportEquipmentServiceItem";}
		public string FnGUID(bool includeTableName=false) 
			{var fn = "GUID";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnSiteGUID(bool includeTableName=false) 
			{var fn = "SiteGUID";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnSite(bool includeTableName=false) 
			{var fn = "Site";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnEquipmentServiceAssignedItemGUID(bool includeTableName=false) 
			{var fn = "EquipmentServiceAssignedItemGUID";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnBilledAssignmentGUID(bool includeTableName=false) 
			{var fn = "BilledAssignmentGUID";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnEquipmentName(bool includeTableName=false) 
			{var fn = "Equipment_Name";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnSerialNumber(bool includeTableName=false) 
			{var fn = "Serial_Number";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnItemNumberorName(bool includeTableName=false) 
			{var fn = "Item_Number_or_Name";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnItemDeleteDate(bool includeTableName=false) 
			{var fn = "Item_Delete_Date";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnQuantity(bool includeTableName=false) 
			{var fn = "Quantity";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnCategory(bool includeTableName=false) 
			{var fn = "Category";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnBillableCostTypeName(bool includeTableName=false) 
			{var fn = "Billable_Cost_Type_Name";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnTypeOfServiceGUID(bool includeTableName=false) 
			{var fn = "TypeOfServiceGUID";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnInstallDate(bool includeTableName=false) 
			{var fn = "Install_Date";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnDeleteDate(bool includeTableName=false) 
			{var fn = "Delete_Date";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnTechnicianGUID(bool includeTableName=false) 
			{var fn = "TechnicianGUID";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnItemType(bool includeTableName=false) 
			{var fn = "Item_Type";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnOneTimeCost(bool includeTableName=false) 
			{var fn = "One_Time_Cost";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
		public string FnRecurringCost(bool includeTableName=false) 
			{var fn = "Recurring_Cost";if(includeTableName) fn="AssignedInvReportEquipmentServiceItem."+fn;return fn;}
	}
	[System.Serializable]
	[TableOrView("AssignedInvReportEquipmentServiceItem")]
    [Lib.NPoco.TableName("AssignedInvReportEquipmentServiceItem")]
    [Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic:IDTOBase
	{
        /// <summary>
        /// GUID is Guid? in this view, so a row can carry no identifier; check HasValue before
        /// reading Value.
        /// </summary>
        [Column("GUID")]
        [Lib.NPoco.Column("GUID")]
		public Guid? GUID { get; set; }
        [Column("SiteGUID")]
        [Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID { get; set; }
        [Column("Site")]
        [Lib.NPoco.Column("Site")]
		public string Site { get; set; }
        /// <summary>
        /// Unlike GUID above, this column is non-nullable, so a DTOBasic created in code holds
        /// Guid.Empty until the property is set.
        /// </summary>
        [Column("EquipmentServiceAssignedItemGUID")]
        [Lib.NPoco.Column("EquipmentServiceAssignedItemGUID")]
		public Guid EquipmentServiceAssignedItemGUID { get; set; }
        [Column("BilledAssignmentGUID")]
        [Lib.NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID { get; set; }
        [Column("Equipment_Name")]
        [Lib.NPoco.Column("Equipment_Name")]
		public string EquipmentName { get; set; }
        [Column("Serial_Number")]
        [Lib.NPoco.Column("Serial_Number")]
		public string SerialNumber { get; set; }
        [Column("Item_Number_or_Name")]
        [Lib.NPoco.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }
        /// <summary>
        /// ItemDeleteDate and DeleteDate are two separate nullable columns; a null in either means
        /// the view supplied no date for it.
        /// </summary>
        [Column("Item_Delete_Date")]
        [Lib.NPoco.Column("Item_Delete_Date")]
		public DateTime? ItemDeleteDate { get; set; }
        /// <summary>
        /// Quantity is decimal? rather than an integer type, so fractional quantities fit. Nulls
        /// carry through lifted arithmetic: Quantity * OneTimeCost is null if either side is null.
        /// </summary>
        [Column("Quantity")]
        [Lib.NPoco.Column("Quantity")]
		public decimal? Quantity { get; set; }
        [Column("Category")]
        [Lib.NPoco.Column("Category")]
		public string Category { get; set; }
        [Column("Billable_Cost_Type_Name")]
        [Lib.NPoco.Column("Billable_Cost_Type_Name")]
		public string BillableCostTypeName { get; set; }
        [Column("TypeOfServiceGUID")]
        [Lib.NPoco.Column("TypeOfServiceGUID")]
		public Guid? TypeOfServiceGUID { get; set; }
        /// <summary>
        /// InstallDate is a non-nullable DateTime, so a DTOBasic created in code holds
        /// DateTime.MinValue until it is set.
        /// </summary>
        [Column("Install_Date")]
        [Lib.NPoco.Column("Install_Date")]
		public DateTime InstallDate { get; set; }
        [Column("Delete_Date")]
        [Lib.NPoco.Column("Delete_Date")]
		public DateTime? DeleteDate { get; set; }
        [Column("TechnicianGUID")]
        [Lib.NPoco.Column("TechnicianGUID")]
		public Guid? TechnicianGUID { get; set; }
        [Column("Item_Type")]
        [Lib.NPoco.Column("Item_Type")]
		public string ItemType { get; set; }
        /// <summary>
        /// Both costs are decimal?, so OneTimeCost + RecurringCost is null when either is null; for
        /// example, 10m + null yields null. Use GetValueOrDefault() where a missing cost should
        /// count as zero.
        /// </summary>
        [Column("One_Time_Cost")]
        [Lib.NPoco.Column("One_Time_Cost")]
		public decimal? OneTimeCost { get; set; }
        [Column("Recurring_Cost")]
        [Lib.NPoco.Column("Recurring_Cost")]
		public decimal? RecurringCost { get; set; }
		/// <summary>
		/// Shallow copy via MemberwiseClone; all properties are value types, nullable value types
		/// or strings, so nothing mutable is shared.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Query:CommonQuery<AssignedInvReportEquipmentServiceItem.DTOBasic>
	{
	}

}
