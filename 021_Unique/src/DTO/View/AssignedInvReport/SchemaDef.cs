/*
 * Names the AssignedInvReport view and its twenty-five columns in two forms. SchemaDef holds them
 * as constants that the DTOBasic attributes in this namespace read. SchemaName returns each one
 * from an instance method, either bare or prefixed with the view name and a dot. Both classes list
 * the same columns in the same order, but SchemaName repeats every name as its own literal instead
 * of reading SchemaDef. Adding, removing or renaming a column therefore means editing SchemaDef,
 * SchemaName and the DTOBasic property together.
 */
#region Using Directives

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

#endregion

namespace Unique.DTO.View.AssignedInvReport {
    /// <summary>
    /// The constants are compiled into the assemblies that read them, so a changed value takes
    /// effect there only after a rebuild.
    /// </summary>
    public class SchemaDef {
        public const string TableOrViewName = "AssignedInvReport";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";
        public const string FdEquipmentName = "Equipment_Name";
        public const string FdSerialNumber = "Serial_Number";
        /// <summary>
        /// The database names keep a lowercase "or", as in Item_Number_or_Name and
        /// Order_or_Ticket_Number. Match that casing exactly wherever these names are written by
        /// hand.
        /// </summary>
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdItemDeleteDate = "Item_Delete_Date";
        public const string FdItemType = "Item_Type";
        public const string FdQuantity = "Quantity";
        public const string FdOneTimeCost = "One_Time_Cost";
        public const string FdRecurringCost = "Recurring_Cost";
        public const string FdOrderorTicketNumber = "Order_or_Ticket_Number";
        public const string FdTechnician = "Technician";
        public const string FdCategory = "Category";
        public const string FdBillableCostTypeName = "Billable_Cost_Type_Name";
        /// <summary>
        /// TypeOfServiceGUID and WorkOrderGUID have no underscores, unlike most of the names around
        /// them. Values must be copied, not derived from member names.
        /// </summary>
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
        /// <summary>
        /// Install_Date and Delete_Date have the same text as constants in the equipment services
        /// view, but they are separate constants in a separate namespace.
        /// </summary>
        public const string FdInstallDate = "Install_Date";
        public const string FdDeleteDate = "Delete_Date";
        public const string FdAccountNumber = "Account_Number";
        public const string FdBillFromDate = "Bill_From_Date";
        public const string FdBillToDate = "Bill_To_Date";
        public const string FdBilledOneTimeCharge = "Billed_One_Time_Charge";
        public const string FdBilledRecurringCharge = "Billed_Recurring_Charge";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdWorkOrderGUID = "WorkOrderGUID";

    }

    /// <summary>
    /// SchemaName keeps no fields, but every member is an instance method, so an instance is needed
    /// before any name can be read.
    /// </summary>
    public class SchemaName {    
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "AssignedInvReport.GUID". Every Fn
        /// method below uses this same pattern, with a single dot and no quoting.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string result = "GUID"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnSiteGUID(bool includeTableName = false) { string result = "SiteGUID"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnSite(bool includeTableName = false) { string result = "Site"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnEquipmentName(bool includeTableName = false) { string result = "Equipment_Name"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnSerialNumber(bool includeTableName = false) { string result = "Serial_Number"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        /// <summary>
        /// FnItemNumberorName(true) returns "AssignedInvReport.Item_Number_or_Name". The literal
        /// must stay identical to SchemaDef.FdItemNumberorName.
        /// </summary>
        public string FnItemNumberorName(bool includeTableName = false) { string result = "Item_Number_or_Name"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnItemDeleteDate(bool includeTableName = false) { string result = "Item_Delete_Date"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnItemType(bool includeTableName = false) { string result = "Item_Type"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnQuantity(bool includeTableName = false) { string result = "Quantity"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnOneTimeCost(bool includeTableName = false) { string result = "One_Time_Cost"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnRecurringCost(bool includeTableName = false) { string result = "Recurring_Cost"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnOrderorTicketNumber(bool includeTableName = false) { string result = "Order_or_Ticket_Number"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnTechnician(bool includeTableName = false) { string result = "Technician"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnCategory(bool includeTableName = false) { string result = "Category"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnBillableCostTypeName(bool includeTableName = false) { string result = "Billable_Cost_Type_Name"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnTypeOfServiceGUID(bool includeTableName = false) { string result = "TypeOfServiceGUID"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        /// <summary>
        /// FnInstallDate(true) returns "AssignedInvReport.Install_Date". The prefix is the only
        /// difference from the same column name in other views.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false) { string result = "Install_Date"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnDeleteDate(bool includeTableName = false) { string result = "Delete_Date"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnAccountNumber(bool includeTableName = false) { string result = "Account_Number"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnBillFromDate(bool includeTableName = false) { string result = "Bill_From_Date"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnBillToDate(bool includeTableName = false) { string result = "Bill_To_Date"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        /// <summary>
        /// The billed charge methods return the Billed_ columns, which are separate columns from
        /// the One_Time_Cost and Recurring_Cost names above.
        /// </summary>
        public string FnBilledOneTimeCharge(bool includeTableName = false) { string result = "Billed_One_Time_Charge"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnBilledRecurringCharge(bool includeTableName = false) { string result = "Billed_Recurring_Charge"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        public string FnFiscalYear(bool includeTableName = false) { string result = "Fiscal_Year"; if (includeTableName) result = "AssignedInvReport." + result; return result; }
        /// <summary>
        /// This is the last method, matching the last SchemaDef constant. A new column needs a
        /// method added here in the same pattern, with its own literal matching SchemaDef.
        /// </summary>
        public string FnWorkOrderGUID(bool includeTableName = false) { string result = "WorkOrderGUID"; if (includeTableName) result = "AssignedInvReport." + result; return result; }

    }

}
