/*
 * Describes the BillingAccountUnofficialByNumber view to the data layer. SchemaName returns the
 * names of its 18 columns, bare or prefixed with the view name, for building query text. DTOBasic
 * holds one row with one property per column, and each property carries a reflection Column
 * attribute and an NPoco Column attribute that name the same column. Query ties CommonQuery to
 * DTOBasic. The view name and every column name are repeated as literals across these classes, so
 * a rename must touch each copy.
 */
using System;
using System.Xml.Serialization;
using Unique.Utilities;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

/// <summary>
///BILLING_SYSTEM.View.BillingAccountUnofficialByNumber
/// </summary>
namespace Unique.DTO.View.BillingAccountUnofficialByNumber
{
    public class SchemaName
    {
        /// <summary>
        /// The same view-name literal is repeated in every Fn method and in the TableOrView and
        /// TableName attributes on DTOBasic, so renaming the view means changing all of them.
        /// </summary>
        public string TableOrViewName()
        {
            return "BillingAccountUnofficialByNumber";
        }

        /// <summary>
        ///field name
        ///GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            // Example: FnGUID(true) yields "BillingAccountUnofficialByNumber.GUID" and FnGUID()
            // yields "GUID"; nothing is quoted or escaped.
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Account_Number
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            // Only the name is produced here; no length or format rule for account numbers is
            // checked anywhere in these classes.
            string columnName = "Account_Number";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Created_Date
        /// </summary>
        public string FnCreatedDate(bool includeTableName = false)
        {
            // The matching CreatedDate property is a nullable DateTime, so a NULL Created_Date can
            // be read without failing.
            string columnName = "Created_Date";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Item_Number_or_Name
        /// </summary>
        public string FnItemNumberorName(bool includeTableName = false)
        {
            string columnName = "Item_Number_or_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Item_Type
        /// </summary>
        public string FnItemType(bool includeTableName = false)
        {
            // Item_Type maps to a nullable byte on DTOBasic, so the column can be NULL.
            string columnName = "Item_Type";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Site_Name
        /// </summary>
        public string FnSiteName(bool includeTableName = false)
        {
            string columnName = "Site_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Organization_Name
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false)
        {
            string columnName = "Organization_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Organization_Path
        /// </summary>
        public string FnOrganizationPath(bool includeTableName = false)
        {
            string columnName = "Organization_Path";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Subscriber_Last_Name
        /// </summary>
        public string FnSubscriberLastName(bool includeTableName = false)
        {
            string columnName = "Subscriber_Last_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Subscriber_First_Name
        /// </summary>
        public string FnSubscriberFirstName(bool includeTableName = false)
        {
            string columnName = "Subscriber_First_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Statement_Balance
        /// </summary>
        public string FnStatementBalance(bool includeTableName = false)
        {
            // Statement_Balance maps to a nullable decimal, which is the only money-valued column
            // in this view.
            string columnName = "Statement_Balance";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Allow_One_Time_Charges
        /// </summary>
        public string FnAllowOneTimeCharges(bool includeTableName = false)
        {
            // The three Allow_ columns map to plain bool properties, so none of them can hold NULL
            // in the DTO.
            string columnName = "Allow_One_Time_Charges";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Allow_Recurring_Charges
        /// </summary>
        public string FnAllowRecurringCharges(bool includeTableName = false)
        {
            string columnName = "Allow_Recurring_Charges";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Allow_Call_Charges
        /// </summary>
        public string FnAllowCallCharges(bool includeTableName = false)
        {
            string columnName = "Allow_Call_Charges";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///Account_Type
        /// </summary>
        public string FnAccountType(bool includeTableName = false)
        {
            // Account_Type maps to a non-nullable Byte, unlike the nullable Item_Type.
            string columnName = "Account_Type";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///SubscriberGUID
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            // SubscriberGUID, SiteGUID and OrganizationGUID all map to nullable Guids, so a row
            // may carry any mix of them or none.
            string columnName = "SubscriberGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///SiteGUID
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string columnName = "SiteGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///OrganizationGUID
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string columnName = "OrganizationGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountUnofficialByNumber" + "." + columnName;
            }
            return columnName;
        }
    }
    /// <summary>
    /// "BillingAccountUnofficialByNumber" 表 属性
    /// </summary>
    [Serializable]
    [TableOrView("BillingAccountUnofficialByNumber")]
    [Unique.Lib.NPoco.TableName("BillingAccountUnofficialByNumber")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both attributes on each property must name the same column. Because the class is marked
        /// ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a new
        /// property without it is skipped by that mapper.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
        /// <summary>
        /// Nullable, so an empty value surfaces as null rather than DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Created_Date")]
        [Unique.Lib.NPoco.Column("Created_Date")]
        public Nullable<DateTime> CreatedDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }
        /// <summary>
        /// Comparisons on a null ItemType are false; for example, ItemType == 1 is false when the
        /// column was NULL.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Type")]
        [Unique.Lib.NPoco.Column("Item_Type")]
        public Nullable<Byte> ItemType { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Site_Name")]
        [Unique.Lib.NPoco.Column("Site_Name")]
        public string SiteName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Last_Name")]
        [Unique.Lib.NPoco.Column("Subscriber_Last_Name")]
        public string SubscriberLastName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_First_Name")]
        [Unique.Lib.NPoco.Column("Subscriber_First_Name")]
        public string SubscriberFirstName { get; set; }
        /// <summary>
        /// Lifted decimal arithmetic propagates null: StatementBalance + 5m is null when
        /// StatementBalance is null, and it is 15 when StatementBalance is 10.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Statement_Balance")]
        [Unique.Lib.NPoco.Column("Statement_Balance")]
        public Nullable<decimal> StatementBalance { get; set; }
        /// <summary>
        /// A non-nullable bool defaults to false in a newly constructed DTOBasic until a value is
        /// assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Allow_One_Time_Charges")]
        [Unique.Lib.NPoco.Column("Allow_One_Time_Charges")]
        public bool AllowOneTimeCharges { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Allow_Recurring_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Recurring_Charges")]
        public bool AllowRecurringCharges { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Allow_Call_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Call_Charges")]
        public bool AllowCallCharges { get; set; }
        /// <summary>
        /// Account_Type is a byte, so values are limited to 0 through 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public Byte AccountType { get; set; }
        /// <summary>
        /// Check HasValue before using the Guid, because Value throws InvalidOperationException
        /// when the column was NULL.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Nullable<System.Guid> SubscriberGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Nullable<System.Guid> SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Nullable<System.Guid> OrganizationGUID { get; set; }

        /// <summary>
        /// MemberwiseClone copies each property by value. The members are value types, nullable
        /// value types and immutable strings, so changing a property on the copy never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
	
	/// <summary>
	/// Adds no members of its own; all query behaviour comes from CommonQuery typed with DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
        /// <summary>
        /// The constructor is empty, so only the parameterless base CommonQuery constructor does
        /// any setup.
        /// </summary>
        public Query()
        {
        }
    }
}
