/*
 * Holds one row of the WorkOrderExternalSystemSyncFieldDefault table as a plain object, with one
 * settable property per column and a Copy method that clones it. Each property carries two
 * parallel column mappings: one from the NPoco attributes and one from the reflection attributes
 * in Unique.Utilities.DTO.Reflection. Either layer can therefore read or write the row by column
 * name. Several property names drop the underscores of their columns, so the attribute strings,
 * not the property names, decide the stored column. These column strings are the same ones that
 * SchemaDef and SchemaName hand out.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.WorkOrderExternalSystemSyncFieldDefault
{
    /// <summary>
    /// The table is mapped twice. The NPoco attributes name the table and its primary key, and
    /// ExplicitColumns limits NPoco to properties marked with its Column attribute, so a new
    /// property without that attribute is not read or written by NPoco. TableOrView gives the same
    /// table name to the reflection layer, and it has to stay identical to the NPoco name and to
    /// the SchemaDef constant.
    /// </summary>
    [System.Serializable]
    [TableOrView("WorkOrderExternalSystemSyncFieldDefault")]
    [Unique.Lib.NPoco.TableName("WorkOrderExternalSystemSyncFieldDefault")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The key is marked for both mapping layers: by PrimaryKey("GUID") on the class for NPoco,
        /// and by PrimaryKeyAttribute here. As a non-nullable Guid it can never hold null, and this
        /// property also satisfies the GUIDField interface.
        /// </summary>
        [PrimaryKeyAttribute]
        [Unique.Lib.NPoco.Column("GUID")]
        [ColumnAttribute("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// This column and SiteGUID are non-nullable, unlike the optional Guid? references further
        /// down, so a database null in these columns cannot be represented by these properties.
        /// </summary>
        [Unique.Lib.NPoco.Column("WorkOrderExternalSystemSyncMainGUID")]
        [ColumnAttribute("WorkOrderExternalSystemSyncMainGUID")]
        public System.Guid WorkOrderExternalSystemSyncMainGUID { get; set; }

        [Unique.Lib.NPoco.Column("SiteGUID")]
        [ColumnAttribute("SiteGUID")]
        public System.Guid SiteGUID { get; set; }

        /// <summary>
        /// Nullable Guid, so null stands for no value in the column and is distinct from any Guid.
        /// </summary>
        [Unique.Lib.NPoco.Column("WorkFlowGUID")]
        [ColumnAttribute("WorkFlowGUID")]
        public System.Guid? WorkFlowGUID { get; set; }

        [Unique.Lib.NPoco.Column("Description")]
        [ColumnAttribute("Description")]
        public System.String Description { get; set; }

        /// <summary>
        /// The property name drops the underscores of Created_By_User_GUID. Renaming the property
        /// leaves the mapping intact, while editing either attribute string changes which column is
        /// used.
        /// </summary>
        [Unique.Lib.NPoco.Column("Created_By_User_GUID")]
        [ColumnAttribute("Created_By_User_GUID")]
        public System.Guid? CreatedByUserGUID { get; set; }

        /// <summary>
        /// Open_Date, Close_Date and Due_Date are nullable DateTime values, so an unset date reads
        /// as null rather than as DateTime.MinValue.
        /// </summary>
        [Unique.Lib.NPoco.Column("Open_Date")]
        [ColumnAttribute("Open_Date")]
        public System.DateTime? OpenDate { get; set; }

        [Unique.Lib.NPoco.Column("Close_Date")]
        [ColumnAttribute("Close_Date")]
        public System.DateTime? CloseDate { get; set; }

        /// <summary>
        /// A non-nullable Byte, so it holds 0 to 255 and a new instance starts at 0 until it is
        /// set. The meaning of each value is not defined in this class.
        /// </summary>
        [Unique.Lib.NPoco.Column("Current_Status")]
        [ColumnAttribute("Current_Status")]
        public System.Byte CurrentStatus { get; set; }

        [Unique.Lib.NPoco.Column("BuildingGUID")]
        [ColumnAttribute("BuildingGUID")]
        public System.Guid? BuildingGUID { get; set; }

        [Unique.Lib.NPoco.Column("SwitchGUID")]
        [ColumnAttribute("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }

        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        [ColumnAttribute("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }

        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        [ColumnAttribute("SubscriberGUID")]
        public System.Guid? SubscriberGUID { get; set; }

        [Unique.Lib.NPoco.Column("AccountGUID")]
        [ColumnAttribute("AccountGUID")]
        public System.Guid? AccountGUID { get; set; }

        [Unique.Lib.NPoco.Column("Alternate_Order_Number")]
        [ColumnAttribute("Alternate_Order_Number")]
        public System.String AlternateOrderNumber { get; set; }

        [Unique.Lib.NPoco.Column("Contact_Name")]
        [ColumnAttribute("Contact_Name")]
        public System.String ContactName { get; set; }

        [Unique.Lib.NPoco.Column("Contact_Phone")]
        [ColumnAttribute("Contact_Phone")]
        public System.String ContactPhone { get; set; }

        /// <summary>
        /// Nullable Boolean, which gives three states: true, false, and null for not set.
        /// </summary>
        [Unique.Lib.NPoco.Column("IsTroubleTicket")]
        [ColumnAttribute("IsTroubleTicket")]
        public System.Boolean? IsTroubleTicket { get; set; }

        [Unique.Lib.NPoco.Column("TCOGuid")]
        [ColumnAttribute("TCOGuid")]
        public System.Guid? TCOGuid { get; set; }

        [Unique.Lib.NPoco.Column("Due_Date")]
        [ColumnAttribute("Due_Date")]
        public System.DateTime? DueDate { get; set; }

        [Unique.Lib.NPoco.Column("WorkOrderCategoryGUID")]
        [ColumnAttribute("WorkOrderCategoryGUID")]
        public System.Guid? WorkOrderCategoryGUID { get; set; }

        /// <summary>
        /// Thirty string columns follow this pattern, with property OrderTroubleMiscN mapping to
        /// column Order_Trouble_Misc_N for N from 1 to 30. Strings are reference types, so each
        /// starts as null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]
        [ColumnAttribute("Order_Trouble_Misc_1")]
        public System.String OrderTroubleMisc1 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]
        [ColumnAttribute("Order_Trouble_Misc_2")]
        public System.String OrderTroubleMisc2 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]
        [ColumnAttribute("Order_Trouble_Misc_3")]
        public System.String OrderTroubleMisc3 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]
        [ColumnAttribute("Order_Trouble_Misc_4")]
        public System.String OrderTroubleMisc4 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]
        [ColumnAttribute("Order_Trouble_Misc_5")]
        public System.String OrderTroubleMisc5 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]
        [ColumnAttribute("Order_Trouble_Misc_6")]
        public System.String OrderTroubleMisc6 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]
        [ColumnAttribute("Order_Trouble_Misc_7")]
        public System.String OrderTroubleMisc7 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]
        [ColumnAttribute("Order_Trouble_Misc_8")]
        public System.String OrderTroubleMisc8 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]
        [ColumnAttribute("Order_Trouble_Misc_9")]
        public System.String OrderTroubleMisc9 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]
        [ColumnAttribute("Order_Trouble_Misc_10")]
        public System.String OrderTroubleMisc10 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_11")]
        [ColumnAttribute("Order_Trouble_Misc_11")]
        public System.String OrderTroubleMisc11 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_12")]
        [ColumnAttribute("Order_Trouble_Misc_12")]
        public System.String OrderTroubleMisc12 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_13")]
        [ColumnAttribute("Order_Trouble_Misc_13")]
        public System.String OrderTroubleMisc13 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_14")]
        [ColumnAttribute("Order_Trouble_Misc_14")]
        public System.String OrderTroubleMisc14 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_15")]
        [ColumnAttribute("Order_Trouble_Misc_15")]
        public System.String OrderTroubleMisc15 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_16")]
        [ColumnAttribute("Order_Trouble_Misc_16")]
        public System.String OrderTroubleMisc16 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_17")]
        [ColumnAttribute("Order_Trouble_Misc_17")]
        public System.String OrderTroubleMisc17 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_18")]
        [ColumnAttribute("Order_Trouble_Misc_18")]
        public System.String OrderTroubleMisc18 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_19")]
        [ColumnAttribute("Order_Trouble_Misc_19")]
        public System.String OrderTroubleMisc19 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_20")]
        [ColumnAttribute("Order_Trouble_Misc_20")]
        public System.String OrderTroubleMisc20 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_21")]
        [ColumnAttribute("Order_Trouble_Misc_21")]
        public System.String OrderTroubleMisc21 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_22")]
        [ColumnAttribute("Order_Trouble_Misc_22")]
        public System.String OrderTroubleMisc22 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_23")]
        [ColumnAttribute("Order_Trouble_Misc_23")]
        public System.String OrderTroubleMisc23 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_24")]
        [ColumnAttribute("Order_Trouble_Misc_24")]
        public System.String OrderTroubleMisc24 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_25")]
        [ColumnAttribute("Order_Trouble_Misc_25")]
        public System.String OrderTroubleMisc25 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_26")]
        [ColumnAttribute("Order_Trouble_Misc_26")]
        public System.String OrderTroubleMisc26 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_27")]
        [ColumnAttribute("Order_Trouble_Misc_27")]
        public System.String OrderTroubleMisc27 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_28")]
        [ColumnAttribute("Order_Trouble_Misc_28")]
        public System.String OrderTroubleMisc28 { get; set; }

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_29")]
        [ColumnAttribute("Order_Trouble_Misc_29")]
        public System.String OrderTroubleMisc29 { get; set; }

        /// <summary>
        /// Last of the thirty misc columns. Any further column needs both Column attributes, a
        /// SchemaDef constant and a SchemaName method to stay consistent.
        /// </summary>
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]
        [ColumnAttribute("Order_Trouble_Misc_30")]
        public System.String OrderTroubleMisc30 { get; set; }


        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property is a value type, a
        /// nullable value type or an immutable string, so changing a property on the copy never
        /// changes the original. A mutable reference-type property, if one were added, would be
        /// shared by both objects.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }

    }

}
