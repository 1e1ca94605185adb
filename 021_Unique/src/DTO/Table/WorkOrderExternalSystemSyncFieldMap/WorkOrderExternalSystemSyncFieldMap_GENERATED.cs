/*
 * Describes one database table, WorkOrderExternalSystemSyncFieldMap, through four cooperating
 * classes. SchemaName returns the table name and the exact column names, optionally qualified with
 * the table name, so query text can be built from methods instead of literals. DTOBasic is the row
 * object, mapped column by column through both the project's own attributes and NPoco's, and it
 * has a shallow Copy. Compare.IsMatch decides whether two rows hold equal values in every column.
 * Query.GetHelper pairs the row type with SchemaName as the generic arguments of
 * InstanceTableQuery. A property added to DTOBasic is ignored by IsMatch and has no SchemaName
 * method until matching entries are added in both places.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.DTO.Table.WorkOrderExternalSystemSyncFieldMap;
using Unique;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkOrderExternalSystemSyncFieldMap
{
    /// <summary>
    /// Holds no state; every method returns a new string, and none is static, so callers need an
    /// instance. There is one Fn method for each DTOBasic property, in the same order. Each returns
    /// the database column name, which for multiword fields uses underscores where the property
    /// name does not: FnOpenDate gives "Open_Date" for the property OpenDate.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// The same literal appears separately in the TableOrView and NPoco.TableName attributes on
        /// DTOBasic and as the prefix inside every Fn method. Renaming the table means changing
        /// each of those literals, because none of them calls this method.
        /// </summary>
        public String TableOrViewName()
        {
            return "WorkOrderExternalSystemSyncFieldMap";
        }

        /// <summary>
        /// Every Fn method follows this pattern. With the default false, FnGUID() returns "GUID".
        /// With true, it returns "WorkOrderExternalSystemSyncFieldMap.GUID", which tells SQL which
        /// table's GUID is meant when a joined table has a column of the same name.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            string s = "GUID";
            // The prefix is the table name followed by a dot, concatenated as a literal. No
            // quoting or bracketing is added to either part.
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// This column and GUID are the only ones whose DTOBasic properties are typed Guid; every
        /// other column is held as String.
        /// </summary>
        public String FnWorkOrderExternalSystemSyncMainGUID(Boolean includeTableName = false)
        {
            string s = "WorkOrderExternalSystemSyncMainGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnSiteGUID(Boolean includeTableName = false)
        {
            string s = "SiteGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnWorkFlowGUID(Boolean includeTableName = false)
        {
            string s = "WorkFlowGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnDescription(Boolean includeTableName = false)
        {
            string s = "Description";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// This is the first column whose database name differs from its property name:
        /// "Created_By_User_GUID" against CreatedByUserGUID. When writing SQL, take names from
        /// these methods rather than from property names, since several of the remaining columns
        /// differ the same way.
        /// </summary>
        public String FnCreatedByUserGUID(Boolean includeTableName = false)
        {
            string s = "Created_By_User_GUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// Returns "Open_Date". The matching property OpenDate is a String, so nothing in this code
        /// treats the column as a date.
        /// </summary>
        public String FnOpenDate(Boolean includeTableName = false)
        {
            string s = "Open_Date";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnCloseDate(Boolean includeTableName = false)
        {
            string s = "Close_Date";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnCurrentStatus(Boolean includeTableName = false)
        {
            string s = "Current_Status";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnBuildingGUID(Boolean includeTableName = false)
        {
            string s = "BuildingGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnSwitchGUID(Boolean includeTableName = false)
        {
            string s = "SwitchGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrganizationGUID(Boolean includeTableName = false)
        {
            string s = "OrganizationGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnSubscriberGUID(Boolean includeTableName = false)
        {
            string s = "SubscriberGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnAccountGUID(Boolean includeTableName = false)
        {
            string s = "AccountGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// The database name keeps its underscores, "Alternate_Order_Number", while the property is
        /// AlternateOrderNumber.
        /// </summary>
        public String FnAlternateOrderNumber(Boolean includeTableName = false)
        {
            string s = "Alternate_Order_Number";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnContactName(Boolean includeTableName = false)
        {
            string s = "Contact_Name";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnContactPhone(Boolean includeTableName = false)
        {
            string s = "Contact_Phone";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// The column name is returned as is, with no underscores. Its property in DTOBasic is a
        /// String, not a Boolean, so any comparison through IsMatch is textual.
        /// </summary>
        public String FnIsTroubleTicket(Boolean includeTableName = false)
        {
            string s = "IsTroubleTicket";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// Returns "TCOGuid" with exactly this letter case, unlike the other columns ending in
        /// "GUID".
        /// </summary>
        public String FnTCOGuid(Boolean includeTableName = false)
        {
            string s = "TCOGuid";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// Returns "Due_Date", another column held as text by its DTOBasic property.
        /// </summary>
        public String FnDueDate(Boolean includeTableName = false)
        {
            string s = "Due_Date";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnWorkOrderCategoryGUID(Boolean includeTableName = false)
        {
            string s = "WorkOrderCategoryGUID";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// Thirty numbered columns follow, Order_Trouble_Misc_1 through Order_Trouble_Misc_30. The
        /// number at the end of each method name equals the column suffix and the suffix of the
        /// property OrderTroubleMiscN.
        /// </summary>
        public String FnOrderTroubleMisc1(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_1";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc2(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_2";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc3(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_3";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc4(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_4";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc5(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_5";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc6(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_6";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc7(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_7";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc8(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_8";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc9(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_9";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc10(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_10";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc11(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_11";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc12(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_12";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc13(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_13";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc14(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_14";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc15(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_15";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc16(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_16";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc17(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_17";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc18(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_18";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc19(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_19";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc20(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_20";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc21(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_21";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc22(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_22";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc23(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_23";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc24(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_24";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc25(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_25";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc26(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_26";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc27(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_27";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc28(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_28";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        public String FnOrderTroubleMisc29(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_29";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

        /// <summary>
        /// This is the last Fn method. SchemaName has 51 in all, one for each DTOBasic property.
        /// </summary>
        public String FnOrderTroubleMisc30(Boolean includeTableName = false)
        {
            string s = "Order_Trouble_Misc_30";
            if (includeTableName)
                s = "WorkOrderExternalSystemSyncFieldMap." + s;
            return s;
        }

    }

    /// <summary>
    /// This is the row type. NPoco.ExplicitColumns makes NPoco map only properties that carry
    /// NPoco.Column, so a new property without that attribute is neither read nor written by NPoco.
    /// NPoco.PrimaryKey names GUID as the key column NPoco uses to identify the row. Each property
    /// carries two Column attributes with the same column name, one for each mapping layer, and the
    /// two must be kept identical.
    /// </summary>
    [Serializable()]
    [TableOrView("WorkOrderExternalSystemSyncFieldMap")]
    [NPoco.TableName("WorkOrderExternalSystemSyncFieldMap")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase, CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// GUID is marked as the key in both layers, by the project's PrimaryKey attribute here and
        /// by NPoco.PrimaryKey on the class. As a Guid value type it reads as Guid.Empty until it
        /// is assigned.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// This is a non-nullable Guid, so an unassigned instance holds Guid.Empty rather than
        /// null.
        /// </summary>
        [Column("WorkOrderExternalSystemSyncMainGUID")]
        [NPoco.Column("WorkOrderExternalSystemSyncMainGUID")]
        public Guid WorkOrderExternalSystemSyncMainGUID { get; set; }
        /// <summary>
        /// From here on every property is a String, including those whose names end in GUID. Values
        /// are kept as text and compared by IsMatch without parsing, so two spellings of the same
        /// identifier in different letter case count as different values.
        /// </summary>
        [Column("SiteGUID")]
        [NPoco.Column("SiteGUID")]
        public String SiteGUID { get; set; }
        [Column("WorkFlowGUID")]
        [NPoco.Column("WorkFlowGUID")]
        public String WorkFlowGUID { get; set; }
        [Column("Description")]
        [NPoco.Column("Description")]
        public String Description { get; set; }
        /// <summary>
        /// The property name drops the underscores of its column "Created_By_User_GUID". The Column
        /// attributes, not the property name, decide the mapping.
        /// </summary>
        [Column("Created_By_User_GUID")]
        [NPoco.Column("Created_By_User_GUID")]
        public String CreatedByUserGUID { get; set; }
        /// <summary>
        /// This is a String: no date parsing, format check or time-zone handling is applied here,
        /// and the same holds for CloseDate and DueDate.
        /// </summary>
        [Column("Open_Date")]
        [NPoco.Column("Open_Date")]
        public String OpenDate { get; set; }
        [Column("Close_Date")]
        [NPoco.Column("Close_Date")]
        public String CloseDate { get; set; }
        /// <summary>
        /// This is free text. The type places no limit on which status values can be stored.
        /// </summary>
        [Column("Current_Status")]
        [NPoco.Column("Current_Status")]
        public String CurrentStatus { get; set; }
        [Column("BuildingGUID")]
        [NPoco.Column("BuildingGUID")]
        public String BuildingGUID { get; set; }
        [Column("SwitchGUID")]
        [NPoco.Column("SwitchGUID")]
        public String SwitchGUID { get; set; }
        [Column("OrganizationGUID")]
        [NPoco.Column("OrganizationGUID")]
        public String OrganizationGUID { get; set; }
        [Column("SubscriberGUID")]
        [NPoco.Column("SubscriberGUID")]
        public String SubscriberGUID { get; set; }
        [Column("AccountGUID")]
        [NPoco.Column("AccountGUID")]
        public String AccountGUID { get; set; }
        [Column("Alternate_Order_Number")]
        [NPoco.Column("Alternate_Order_Number")]
        public String AlternateOrderNumber { get; set; }
        [Column("Contact_Name")]
        [NPoco.Column("Contact_Name")]
        public String ContactName { get; set; }
        [Column("Contact_Phone")]
        [NPoco.Column("Contact_Phone")]
        public String ContactPhone { get; set; }
        /// <summary>
        /// This is a String, so the type allows any text, such as "1" or "true", and IsMatch treats
        /// those two as different values.
        /// </summary>
        [Column("IsTroubleTicket")]
        [NPoco.Column("IsTroubleTicket")]
        public String IsTroubleTicket { get; set; }
        /// <summary>
        /// The column name "TCOGuid" is repeated exactly here and in SchemaName.FnTCOGuid, letter
        /// case included.
        /// </summary>
        [Column("TCOGuid")]
        [NPoco.Column("TCOGuid")]
        public String TCOGuid { get; set; }
        [Column("Due_Date")]
        [NPoco.Column("Due_Date")]
        public String DueDate { get; set; }
        [Column("WorkOrderCategoryGUID")]
        [NPoco.Column("WorkOrderCategoryGUID")]
        public String WorkOrderCategoryGUID { get; set; }
        /// <summary>
        /// Thirty untyped text slots, Misc1 through Misc30, follow. Each maps to the column with
        /// the same number suffix.
        /// </summary>
        [Column("Order_Trouble_Misc_1")]
        [NPoco.Column("Order_Trouble_Misc_1")]
        public String OrderTroubleMisc1 { get; set; }
        [Column("Order_Trouble_Misc_2")]
        [NPoco.Column("Order_Trouble_Misc_2")]
        public String OrderTroubleMisc2 { get; set; }
        [Column("Order_Trouble_Misc_3")]
        [NPoco.Column("Order_Trouble_Misc_3")]
        public String OrderTroubleMisc3 { get; set; }
        [Column("Order_Trouble_Misc_4")]
        [NPoco.Column("Order_Trouble_Misc_4")]
        public String OrderTroubleMisc4 { get; set; }
        [Column("Order_Trouble_Misc_5")]
        [NPoco.Column("Order_Trouble_Misc_5")]
        public String OrderTroubleMisc5 { get; set; }
        [Column("Order_Trouble_Misc_6")]
        [NPoco.Column("Order_Trouble_Misc_6")]
        public String OrderTroubleMisc6 { get; set; }
        [Column("Order_Trouble_Misc_7")]
        [NPoco.Column("Order_Trouble_Misc_7")]
        public String OrderTroubleMisc7 { get; set; }
        [Column("Order_Trouble_Misc_8")]
        [NPoco.Column("Order_Trouble_Misc_8")]
        public String OrderTroubleMisc8 { get; set; }
        [Column("Order_Trouble_Misc_9")]
        [NPoco.Column("Order_Trouble_Misc_9")]
        public String OrderTroubleMisc9 { get; set; }
        [Column("Order_Trouble_Misc_10")]
        [NPoco.Column("Order_Trouble_Misc_10")]
        public String OrderTroubleMisc10 { get; set; }
        [Column("Order_Trouble_Misc_11")]
        [NPoco.Column("Order_Trouble_Misc_11")]
        public String OrderTroubleMisc11 { get; set; }
        [Column("Order_Trouble_Misc_12")]
        [NPoco.Column("Order_Trouble_Misc_12")]
        public String OrderTroubleMisc12 { get; set; }
        [Column("Order_Trouble_Misc_13")]
        [NPoco.Column("Order_Trouble_Misc_13")]
        public String OrderTroubleMisc13 { get; set; }
        [Column("Order_Trouble_Misc_14")]
        [NPoco.Column("Order_Trouble_Misc_14")]
        public String OrderTroubleMisc14 { get; set; }
        [Column("Order_Trouble_Misc_15")]
        [NPoco.Column("Order_Trouble_Misc_15")]
        public String OrderTroubleMisc15 { get; set; }
        [Column("Order_Trouble_Misc_16")]
        [NPoco.Column("Order_Trouble_Misc_16")]
        public String OrderTroubleMisc16 { get; set; }
        [Column("Order_Trouble_Misc_17")]
        [NPoco.Column("Order_Trouble_Misc_17")]
        public String OrderTroubleMisc17 { get; set; }
        [Column("Order_Trouble_Misc_18")]
        [NPoco.Column("Order_Trouble_Misc_18")]
        public String OrderTroubleMisc18 { get; set; }
        [Column("Order_Trouble_Misc_19")]
        [NPoco.Column("Order_Trouble_Misc_19")]
        public String OrderTroubleMisc19 { get; set; }
        [Column("Order_Trouble_Misc_20")]
        [NPoco.Column("Order_Trouble_Misc_20")]
        public String OrderTroubleMisc20 { get; set; }
        [Column("Order_Trouble_Misc_21")]
        [NPoco.Column("Order_Trouble_Misc_21")]
        public String OrderTroubleMisc21 { get; set; }
        [Column("Order_Trouble_Misc_22")]
        [NPoco.Column("Order_Trouble_Misc_22")]
        public String OrderTroubleMisc22 { get; set; }
        [Column("Order_Trouble_Misc_23")]
        [NPoco.Column("Order_Trouble_Misc_23")]
        public String OrderTroubleMisc23 { get; set; }
        [Column("Order_Trouble_Misc_24")]
        [NPoco.Column("Order_Trouble_Misc_24")]
        public String OrderTroubleMisc24 { get; set; }
        [Column("Order_Trouble_Misc_25")]
        [NPoco.Column("Order_Trouble_Misc_25")]
        public String OrderTroubleMisc25 { get; set; }
        [Column("Order_Trouble_Misc_26")]
        [NPoco.Column("Order_Trouble_Misc_26")]
        public String OrderTroubleMisc26 { get; set; }
        [Column("Order_Trouble_Misc_27")]
        [NPoco.Column("Order_Trouble_Misc_27")]
        public String OrderTroubleMisc27 { get; set; }
        [Column("Order_Trouble_Misc_28")]
        [NPoco.Column("Order_Trouble_Misc_28")]
        public String OrderTroubleMisc28 { get; set; }
        [Column("Order_Trouble_Misc_29")]
        [NPoco.Column("Order_Trouble_Misc_29")]
        public String OrderTroubleMisc29 { get; set; }
        /// <summary>
        /// This is the last mapped property. IsMatch and SchemaName both end with their entries for
        /// this column.
        /// </summary>
        [Column("Order_Trouble_Misc_30")]
        [NPoco.Column("Order_Trouble_Misc_30")]
        public String OrderTroubleMisc30 { get; set; }
        /// <summary>
        /// MemberwiseClone creates a new object of the same runtime type holding the same field
        /// values. Every property is either a Guid value or an immutable string, so later
        /// assignments on the copy never change the original and the reverse also holds. The cast
        /// cannot fail, because the clone's runtime type is this instance's type.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// This class holds only the static IsMatch and keeps no state.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Compares all 51 properties in declaration order and returns false at the first
        /// difference, true only when every pair is equal. String comparison with != is ordinal and
        /// case-sensitive. Null equals null, but null and "" differ. Both arguments must be
        /// non-null, or the first check throws NullReferenceException. Example: two rows equal
        /// except ContactName "x" against "X" return false at the ContactName check, and the later
        /// fields are not examined.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Rows with different keys fail here, before any string property is compared.
            if (first.GUID != second.GUID) return false;
            if (first.WorkOrderExternalSystemSyncMainGUID != second.WorkOrderExternalSystemSyncMainGUID) return false;
            // The string comparisons start here. Because the operands are typed String, this is
            // value equality of the text, not reference identity.
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.WorkFlowGUID != second.WorkFlowGUID) return false;
            if (first.Description != second.Description) return false;
            if (first.CreatedByUserGUID != second.CreatedByUserGUID) return false;
            if (first.OpenDate != second.OpenDate) return false;
            if (first.CloseDate != second.CloseDate) return false;
            if (first.CurrentStatus != second.CurrentStatus) return false;
            if (first.BuildingGUID != second.BuildingGUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.AccountGUID != second.AccountGUID) return false;
            if (first.AlternateOrderNumber != second.AlternateOrderNumber) return false;
            if (first.ContactName != second.ContactName) return false;
            if (first.ContactPhone != second.ContactPhone) return false;
            // IsTroubleTicket is compared as text, so "1" and "true" count as different even if
            // both are meant to say yes.
            if (first.IsTroubleTicket != second.IsTroubleTicket) return false;
            if (first.TCOGuid != second.TCOGuid) return false;
            if (first.DueDate != second.DueDate) return false;
            if (first.WorkOrderCategoryGUID != second.WorkOrderCategoryGUID) return false;
            // These 30 checks cover the numbered misc columns, each compared as ordinal text in
            // the same way as above.
            if (first.OrderTroubleMisc1 != second.OrderTroubleMisc1) return false;
            if (first.OrderTroubleMisc2 != second.OrderTroubleMisc2) return false;
            if (first.OrderTroubleMisc3 != second.OrderTroubleMisc3) return false;
            if (first.OrderTroubleMisc4 != second.OrderTroubleMisc4) return false;
            if (first.OrderTroubleMisc5 != second.OrderTroubleMisc5) return false;
            if (first.OrderTroubleMisc6 != second.OrderTroubleMisc6) return false;
            if (first.OrderTroubleMisc7 != second.OrderTroubleMisc7) return false;
            if (first.OrderTroubleMisc8 != second.OrderTroubleMisc8) return false;
            if (first.OrderTroubleMisc9 != second.OrderTroubleMisc9) return false;
            if (first.OrderTroubleMisc10 != second.OrderTroubleMisc10) return false;
            if (first.OrderTroubleMisc11 != second.OrderTroubleMisc11) return false;
            if (first.OrderTroubleMisc12 != second.OrderTroubleMisc12) return false;
            if (first.OrderTroubleMisc13 != second.OrderTroubleMisc13) return false;
            if (first.OrderTroubleMisc14 != second.OrderTroubleMisc14) return false;
            if (first.OrderTroubleMisc15 != second.OrderTroubleMisc15) return false;
            if (first.OrderTroubleMisc16 != second.OrderTroubleMisc16) return false;
            if (first.OrderTroubleMisc17 != second.OrderTroubleMisc17) return false;
            if (first.OrderTroubleMisc18 != second.OrderTroubleMisc18) return false;
            if (first.OrderTroubleMisc19 != second.OrderTroubleMisc19) return false;
            if (first.OrderTroubleMisc20 != second.OrderTroubleMisc20) return false;
            if (first.OrderTroubleMisc21 != second.OrderTroubleMisc21) return false;
            if (first.OrderTroubleMisc22 != second.OrderTroubleMisc22) return false;
            if (first.OrderTroubleMisc23 != second.OrderTroubleMisc23) return false;
            if (first.OrderTroubleMisc24 != second.OrderTroubleMisc24) return false;
            if (first.OrderTroubleMisc25 != second.OrderTroubleMisc25) return false;
            if (first.OrderTroubleMisc26 != second.OrderTroubleMisc26) return false;
            if (first.OrderTroubleMisc27 != second.OrderTroubleMisc27) return false;
            if (first.OrderTroubleMisc28 != second.OrderTroubleMisc28) return false;
            if (first.OrderTroubleMisc29 != second.OrderTroubleMisc29) return false;
            // A property added to DTOBasic needs its own check in this list; otherwise a
            // difference in it goes unnoticed and rows still report a match.
            if (first.OrderTroubleMisc30 != second.OrderTroubleMisc30) return false;
            // Reached only when all 51 checks pass, including when both arguments are the same
            // instance.
            return true;
        }
    }

    /// <summary>
    /// Fixes the base query type to DTOBasic rows. The only member this class adds is GetHelper.
    /// </summary>
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call, with DTOBasic as the row type and
        /// SchemaName as the name source. Nothing is cached, so two callers never share a helper
        /// instance obtained through this method.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
