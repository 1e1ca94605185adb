/*
 * Maps one row of the GlobalSearchWorkOrder view to an object whose properties bind to columns by
 * name. Every view and column name is written as a string literal inside the attributes rather
 * than taken from constants, so each attribute pair must be kept identical by hand. The row
 * carries one primary order-number field, many secondary text fields, five date fields and eleven
 * GUID columns; Query uses it as its row type and Copy returns a shallow duplicate.
 */
using System;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchWorkOrder
{
    /// <summary>
    /// The view name appears twice as a literal, once for the reflection utilities and once for
    /// NPoco, so renaming the view means changing both. ExplicitColumns limits NPoco to properties
    /// carrying its Column attribute, and Serializable requires every property type to stay
    /// serializable.
    /// </summary>
    [Serializable]
    [TableOrView("GlobalSearchWorkOrder")]
    [TableName("GlobalSearchWorkOrder"),ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        
        /// <summary>
        /// Each property repeats the same column literal in both attributes; a typo in only one
        /// makes the reflection layer and the NPoco mapper disagree about the column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"), Unique.Lib.NPoco.Column("GUID")] public System.Guid GUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SolrCategory"), Unique.Lib.NPoco.Column("SolrCategory")] public string SolrCategory { get; set; }
        
        /// <summary>
        /// SiteGUID is a non-nullable Guid, unlike every later GUID property, so it cannot
        /// represent a missing value the way they can.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID"), Unique.Lib.NPoco.Column("SiteGUID")] public System.Guid SiteGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("WorkFlowGUID"), Unique.Lib.NPoco.Column("WorkFlowGUID")] public System.Guid? WorkFlowGUID { get; set; }
        
        /// <summary>
        /// The property drops the underscores of its column: "Created_By_User_GUID" binds to
        /// CreatedByUserGUID. Binding follows the attribute text only, so renaming the property
        /// alone leaves the column unchanged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Created_By_User_GUID"), Unique.Lib.NPoco.Column("Created_By_User_GUID")] public System.Guid? CreatedByUserGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID"), Unique.Lib.NPoco.Column("BuildingGUID")] public System.Guid? BuildingGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID"), Unique.Lib.NPoco.Column("SwitchGUID")] public System.Guid? SwitchGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID"), Unique.Lib.NPoco.Column("OrganizationGUID")] public System.Guid? OrganizationGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID"), Unique.Lib.NPoco.Column("SubscriberGUID")] public System.Guid? SubscriberGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("AccountGUID"), Unique.Lib.NPoco.Column("AccountGUID")] public System.Guid? AccountGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("WorkOrderCategoryGUID"), Unique.Lib.NPoco.Column("WorkOrderCategoryGUID")] public System.Guid? WorkOrderCategoryGUID { get; set; }
        
        /// <summary>
        /// The column text "TCOGuid" is cased unlike the other GUID columns; keep it as written,
        /// since binding uses this text and not the property name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid"), Unique.Lib.NPoco.Column("TCOGuid")] public System.Guid? TCOGuid { get; set; }
        
        /// <summary>
        /// The only PrimarySearchField column of this view; the SecondarySearchField and
        /// DateSearchField prefixes group the others.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimarySearchField_Order_Number"), Unique.Lib.NPoco.Column("PrimarySearchField_Order_Number")] public string PrimarySearchFieldOrderNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Description"), Unique.Lib.NPoco.Column("SecondarySearchField_Description")] public string SecondarySearchFieldDescription { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Current_Status"), Unique.Lib.NPoco.Column("SecondarySearchField_Current_Status")] public string SecondarySearchFieldCurrentStatus { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Alternate_Order_Number"), Unique.Lib.NPoco.Column("SecondarySearchField_Alternate_Order_Number")] public string SecondarySearchFieldAlternateOrderNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Contact_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_Contact_Name")] public string SecondarySearchFieldContactName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Contact_Phone"), Unique.Lib.NPoco.Column("SecondarySearchField_Contact_Phone")] public string SecondarySearchFieldContactPhone { get; set; }
        
        /// <summary>
        /// Nullable, like the close, system close and due dates below; code reading them must check
        /// HasValue before using Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DateSearchField_Open_Date"), Unique.Lib.NPoco.Column("DateSearchField_Open_Date")] public System.DateTime? DateSearchFieldOpenDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DateSearchField_Close_Date"), Unique.Lib.NPoco.Column("DateSearchField_Close_Date")] public System.DateTime? DateSearchFieldCloseDate { get; set; }
        
        /// <summary>
        /// The only non-nullable DateTime here, so unlike the other four dates it always holds a
        /// value on the object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DateSearchField_System_Open_Date"), Unique.Lib.NPoco.Column("DateSearchField_System_Open_Date")] public System.DateTime DateSearchFieldSystemOpenDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DateSearchField_System_Close_Date"), Unique.Lib.NPoco.Column("DateSearchField_System_Close_Date")] public System.DateTime? DateSearchFieldSystemCloseDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DateSearchField_Due_Date"), Unique.Lib.NPoco.Column("DateSearchField_Due_Date")] public System.DateTime? DateSearchFieldDueDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Portal_Request"), Unique.Lib.NPoco.Column("SecondarySearchField_Portal_Request")] public string SecondarySearchFieldPortalRequest { get; set; }
        
        /// <summary>
        /// The first of ten numbered Misc string columns, 1 through 10; each property's trailing
        /// number matches the suffix of its column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_1"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_1")] public string SecondarySearchFieldOrderTroubleMisc1 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_2"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_2")] public string SecondarySearchFieldOrderTroubleMisc2 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_3"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_3")] public string SecondarySearchFieldOrderTroubleMisc3 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_4"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_4")] public string SecondarySearchFieldOrderTroubleMisc4 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_5"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_5")] public string SecondarySearchFieldOrderTroubleMisc5 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_6"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_6")] public string SecondarySearchFieldOrderTroubleMisc6 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_7"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_7")] public string SecondarySearchFieldOrderTroubleMisc7 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_8"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_8")] public string SecondarySearchFieldOrderTroubleMisc8 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_9"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_9")] public string SecondarySearchFieldOrderTroubleMisc9 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Order_Trouble_Misc_10"), Unique.Lib.NPoco.Column("SecondarySearchField_Order_Trouble_Misc_10")] public string SecondarySearchFieldOrderTroubleMisc10 { get; set; }
        
        /// <summary>
        /// From here down the text columns sit beside GUID columns of similar name above, such as
        /// SecondarySearchField_Building_Name and BuildingGUID; each pair binds independently.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Site"), Unique.Lib.NPoco.Column("SecondarySearchField_Site")] public string SecondarySearchFieldSite { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_WorkFlow_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_WorkFlow_Name")] public string SecondarySearchFieldWorkFlowName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Created_By_User"), Unique.Lib.NPoco.Column("SecondarySearchField_Created_By_User")] public string SecondarySearchFieldCreatedByUser { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Building_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_Building_Name")] public string SecondarySearchFieldBuildingName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Switch_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_Switch_Name")] public string SecondarySearchFieldSwitchName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Organization_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_Organization_Name")] public string SecondarySearchFieldOrganizationName { get; set; }
        
        /// <summary>
        /// Last name is declared before first name; declaration order does not matter, because
        /// binding goes by column name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Last_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_Last_Name")] public string SecondarySearchFieldLastName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_First_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_First_Name")] public string SecondarySearchFieldFirstName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Account_Number"), Unique.Lib.NPoco.Column("SecondarySearchField_Account_Number")] public string SecondarySearchFieldAccountNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Work_Order_Category"), Unique.Lib.NPoco.Column("SecondarySearchField_Work_Order_Category")] public string SecondarySearchFieldWorkOrderCategory { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_Telephone_Control_Officer_Group"), Unique.Lib.NPoco.Column("SecondarySearchField_Telephone_Control_Officer_Group")] public string SecondarySearchFieldTelephoneControlOfficerGroup { get; set; }
        
        /// <summary>
        /// A new column needs both attributes with the same literal; Copy needs no change, because
        /// MemberwiseClone copies every field.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SecondarySearchField_WorkOrderNotes"), Unique.Lib.NPoco.Column("SecondarySearchField_WorkOrderNotes")] public string SecondarySearchFieldWorkOrderNotes { get; set; }
        

        public DTOBasic Copy()
        {
            // Shallow copy: every property is a Guid, a DateTime, a nullable form of either, or an
            // immutable string, so changing a property on the copy never alters the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
