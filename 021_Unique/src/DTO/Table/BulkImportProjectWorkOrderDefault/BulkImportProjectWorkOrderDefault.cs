/*
 * Maps the tblBulkImportProjectWorkOrderDefault table, whose mapped name carries a prefix that the
 * namespace lacks. DTOBasic holds one row: keys and references as Guid or Guid?, dates as
 * DateTime? and text as strings, including thirty numbered Order_Trouble_Misc columns. Each
 * property has one Column attribute for the reflection utilities and one for NPoco, both spelled
 * as in the database, with underscores. Compare.IsMatch walks the columns in declaration order and
 * stops at the first difference. Query.GetHelper returns a new InstanceTableQuery that pairs
 * DTOBasic with SchemaName.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportProjectWorkOrderDefault
{
    /// <summary>
    /// Both table attributes use the prefixed name. ExplicitColumns makes NPoco read and write only
    /// properties marked with its Column attribute. The class-level PrimaryKey("GUID") must name
    /// the same column as the property-level key on GUID.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("tblBulkImportProjectWorkOrderDefault")]
    [TableName("tblBulkImportProjectWorkOrderDefault")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Non-nullable key, Guid.Empty on a new object until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Non-nullable like GUID, so the property always holds a Guid, which is Guid.Empty if
        /// never set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BulkImportProjectGUID")]
        [Unique.Lib.NPoco.Column("BulkImportProjectGUID")]
        public Guid BulkImportProjectGUID { get; set; }

        /// <summary>
        /// Property names drop the underscores of the column names, as in General_Order_Number to
        /// GeneralOrderNumber. The attribute strings, not the property names, decide which column
        /// is used, so renaming a property alone changes no mapping.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Number")]
        [Unique.Lib.NPoco.Column("General_Order_Number")]
        public string GeneralOrderNumber { get; set; }

        /// <summary>
        /// From here on most references are nullable: an unset one is null rather than Guid.Empty,
        /// and IsMatch counts those two as different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowGUID")]
        public Guid? WorkFlowGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }

        /// <summary>
        /// The open, close and due dates are nullable, so an unset date is null rather than
        /// DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public DateTime? OpenDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public DateTime? CloseDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        /// <summary>
        /// SwitchGUID is nullable in this row, unlike the non-nullable SwitchGUID of the standard
        /// set default row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public Guid? CustomerCodeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("AccountGUID")]
        [Unique.Lib.NPoco.Column("AccountGUID")]
        public Guid? AccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Alternate_Order_Number")]
        [Unique.Lib.NPoco.Column("Alternate_Order_Number")]
        public string AlternateOrderNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
        [Unique.Lib.NPoco.Column("Contact_Name")]
        public string ContactName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Contact_Phone")]
        [Unique.Lib.NPoco.Column("Contact_Phone")]
        public string ContactPhone { get; set; }

        /// <summary>
        /// Column, property and both attributes use the spelling TCOGuid, with lowercase "uid",
        /// unlike the other GUID columns here. A rename must keep all three strings identical.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        [Unique.Lib.NPoco.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public DateTime? DueDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("WorkOrderCategoryGUID")]
        [Unique.Lib.NPoco.Column("WorkOrderCategoryGUID")]
        public Guid? WorkOrderCategoryGUID { get; set; }

        /// <summary>
        /// No validation attribute sits on any string property, so null, empty and long text all
        /// pass through this class unchecked.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Note_Subject")]
        [Unique.Lib.NPoco.Column("Note_Subject")]
        public string NoteSubject { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Note_Text")]
        [Unique.Lib.NPoco.Column("Note_Text")]
        public string NoteText { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Note_Category")]
        [Unique.Lib.NPoco.Column("Note_Category")]
        public string NoteCategory { get; set; }

        /// <summary>
        /// First of thirty numbered Order_Trouble_Misc columns, mapped one to one onto
        /// OrderTroubleMisc1 through OrderTroubleMisc30. Each one also has its own check in
        /// IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_1")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]
        public string OrderTroubleMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_2")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]
        public string OrderTroubleMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_3")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]
        public string OrderTroubleMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_4")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]
        public string OrderTroubleMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_5")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]
        public string OrderTroubleMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_6")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]
        public string OrderTroubleMisc6 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_7")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]
        public string OrderTroubleMisc7 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_8")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]
        public string OrderTroubleMisc8 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_9")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]
        public string OrderTroubleMisc9 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_10")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]
        public string OrderTroubleMisc10 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_11")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_11")]
        public string OrderTroubleMisc11 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_12")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_12")]
        public string OrderTroubleMisc12 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_13")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_13")]
        public string OrderTroubleMisc13 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_14")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_14")]
        public string OrderTroubleMisc14 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_15")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_15")]
        public string OrderTroubleMisc15 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_16")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_16")]
        public string OrderTroubleMisc16 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_17")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_17")]
        public string OrderTroubleMisc17 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_18")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_18")]
        public string OrderTroubleMisc18 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_19")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_19")]
        public string OrderTroubleMisc19 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_20")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_20")]
        public string OrderTroubleMisc20 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_21")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_21")]
        public string OrderTroubleMisc21 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_22")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_22")]
        public string OrderTroubleMisc22 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_23")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_23")]
        public string OrderTroubleMisc23 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_24")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_24")]
        public string OrderTroubleMisc24 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_25")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_25")]
        public string OrderTroubleMisc25 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_26")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_26")]
        public string OrderTroubleMisc26 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_27")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_27")]
        public string OrderTroubleMisc27 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_28")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_28")]
        public string OrderTroubleMisc28 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_29")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_29")]
        public string OrderTroubleMisc29 { get; set; }

        /// <summary>
        /// Last mapped column. Copy picks up any property added to this class on its own, but
        /// IsMatch compares only the properties it names, so a new column needs a check added there
        /// by hand.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_30")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]
        public string OrderTroubleMisc30 { get; set; }

        /// <summary>
        /// make a copy of an object with same values
        /// </summary>
        /// <returns>return a DTO object</returns>
        public DTOBasic Copy()
        {
            // Shallow copy through MemberwiseClone. Every field is a value type, a nullable value
            // type or an immutable string, so the copy shares no mutable state with the source,
            // and assigning a property on one never shows in the other.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Field-by-field equality kept outside DTOBasic. DTOBasic does not override Equals, so Equals
    /// and == on two rows still compare references.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// determine whether properties of all columns of the specified instance are equal
        /// </summary>
        /// <param name="first">the first DTO of BulkImportProjectWorkOrderDefault to compare</param>
        /// <param name="second">the second DTO of BulkImportProjectWorkOrderDefault to compare</param>
        /// <returns>return true if properties of all columns of the specified DTO instances are equal</returns>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Neither argument may be null, since this first read dereferences both. Rows with
            // different keys return false here without any other column being read.
            if (first.GUID != second.GUID)
                return false;

            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID)
                return false;

            // Strings use ordinal, case-sensitive equality: "WO1" and "wo1" differ, and null
            // differs from "".
            if (first.GeneralOrderNumber != second.GeneralOrderNumber)
                return false;

            // Guid? comparison is lifted: null equals null, and null differs from any value,
            // Guid.Empty included.
            if (first.SiteGUID != second.SiteGUID)
                return false;

            if (first.WorkFlowGUID != second.WorkFlowGUID)
                return false;

            if (first.Description != second.Description)
                return false;

            // For DateTime?, two nulls match and null never matches a date. Two dates match when
            // their tick counts are equal, whatever their Kind, so a Utc and a Local value with
            // the same ticks count as equal.
            if (first.OpenDate != second.OpenDate)
                return false;

            if (first.CloseDate != second.CloseDate)
                return false;

            if (first.BuildingGUID != second.BuildingGUID)
                return false;

            if (first.SwitchGUID != second.SwitchGUID)
                return false;

            if (first.OrganizationGUID != second.OrganizationGUID)
                return false;

            if (first.SubscriberGUID != second.SubscriberGUID)
                return false;

            if (first.CustomerCodeGUID != second.CustomerCodeGUID)
                return false;

            if (first.AccountGUID != second.AccountGUID)
                return false;

            if (first.AlternateOrderNumber != second.AlternateOrderNumber)
                return false;

            if (first.ContactName != second.ContactName)
                return false;

            if (first.ContactPhone != second.ContactPhone)
                return false;

            // Compared like the other Guid? columns, under the TCOGuid spelling that the property
            // uses.
            if (first.TCOGuid != second.TCOGuid)
                return false;

            if (first.DueDate != second.DueDate)
                return false;

            if (first.WorkOrderCategoryGUID != second.WorkOrderCategoryGUID)
                return false;

            if (first.NoteSubject != second.NoteSubject)
                return false;

            if (first.NoteText != second.NoteText)
                return false;

            if (first.NoteCategory != second.NoteCategory)
                return false;

            // The thirty miscellaneous checks run in numeric order, so a difference only in
            // OrderTroubleMisc30 is found after all earlier columns have matched.
            if (first.OrderTroubleMisc1 != second.OrderTroubleMisc1)
                return false;

            if (first.OrderTroubleMisc2 != second.OrderTroubleMisc2)
                return false;

            if (first.OrderTroubleMisc3 != second.OrderTroubleMisc3)
                return false;

            if (first.OrderTroubleMisc4 != second.OrderTroubleMisc4)
                return false;

            if (first.OrderTroubleMisc5 != second.OrderTroubleMisc5)
                return false;

            if (first.OrderTroubleMisc6 != second.OrderTroubleMisc6)
                return false;

            if (first.OrderTroubleMisc7 != second.OrderTroubleMisc7)
                return false;

            if (first.OrderTroubleMisc8 != second.OrderTroubleMisc8)
                return false;

            if (first.OrderTroubleMisc9 != second.OrderTroubleMisc9)
                return false;

            if (first.OrderTroubleMisc10 != second.OrderTroubleMisc10)
                return false;

            if (first.OrderTroubleMisc11 != second.OrderTroubleMisc11)
                return false;

            if (first.OrderTroubleMisc12 != second.OrderTroubleMisc12)
                return false;

            if (first.OrderTroubleMisc13 != second.OrderTroubleMisc13)
                return false;

            if (first.OrderTroubleMisc14 != second.OrderTroubleMisc14)
                return false;

            if (first.OrderTroubleMisc15 != second.OrderTroubleMisc15)
                return false;

            if (first.OrderTroubleMisc16 != second.OrderTroubleMisc16)
                return false;

            if (first.OrderTroubleMisc17 != second.OrderTroubleMisc17)
                return false;

            if (first.OrderTroubleMisc18 != second.OrderTroubleMisc18)
                return false;

            if (first.OrderTroubleMisc19 != second.OrderTroubleMisc19)
                return false;

            if (first.OrderTroubleMisc20 != second.OrderTroubleMisc20)
                return false;

            if (first.OrderTroubleMisc21 != second.OrderTroubleMisc21)
                return false;

            if (first.OrderTroubleMisc22 != second.OrderTroubleMisc22)
                return false;

            if (first.OrderTroubleMisc23 != second.OrderTroubleMisc23)
                return false;

            if (first.OrderTroubleMisc24 != second.OrderTroubleMisc24)
                return false;

            if (first.OrderTroubleMisc25 != second.OrderTroubleMisc25)
                return false;

            if (first.OrderTroubleMisc26 != second.OrderTroubleMisc26)
                return false;

            if (first.OrderTroubleMisc27 != second.OrderTroubleMisc27)
                return false;

            if (first.OrderTroubleMisc28 != second.OrderTroubleMisc28)
                return false;

            if (first.OrderTroubleMisc29 != second.OrderTroubleMisc29)
                return false;

            // Last check. A column added to DTOBasic needs its own test before the final return,
            // or rows that differ only in that column will still match.
            if (first.OrderTroubleMisc30 != second.OrderTroubleMisc30)
                return false;

            // True only when all 53 compared columns matched.
            return true;
        }
    }

    /// <summary>
    /// Query from table or view
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on each call, with no state shared between calls, pairing the row
        /// type DTOBasic with SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
