/*
 * Maps rows of the AssignedInvReportEquipmentServiceItem table to one record per item. Each record
 * carries the item's identifiers, site, equipment and serial details, category and cost type,
 * install and delete dates, technician, and one-time and recurring costs. Each setter stores the
 * value and then calls MarkColumnModified with the name its Column attribute uses. No primary key
 * is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AssignedInvReportEquipmentServiceItem")]
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReportEquipmentServiceItem : CairsDBRecord<AssignedInvReportEquipmentServiceItem>
    {
        /// <summary>
        /// Despite its name, GUID is nullable and is not declared as a key, so a row may carry no
        /// value here.
        /// </summary>
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SiteGUID and Site are separate columns. Setting one does not change the other, so a
        /// caller that edits them must keep them consistent.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// This column name also appears, non-nullable, in AssignedInvReportEquipmentServiceBilled
        /// and, nullable, in AssignedInvReportWorkOrder. It is the shared field those records have
        /// in common.
        /// </summary>
        private System.Guid _EquipmentServiceAssignedItemGUID;
        [Column("EquipmentServiceAssignedItemGUID")]
        public System.Guid EquipmentServiceAssignedItemGUID
        {
            get { return _EquipmentServiceAssignedItemGUID; }
            set { _EquipmentServiceAssignedItemGUID = value; MarkColumnModified("EquipmentServiceAssignedItemGUID"); }
        }

        /// <summary>
        /// Non-nullable, so it reads as default(Guid) until set, unlike the nullable GUID columns
        /// around it.
        /// </summary>
        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// Item_Delete_Date and Delete_Date are two independent nullable columns. Null in either
        /// means no date is stored for that column.
        /// </summary>
        private System.DateTime? _Item_Delete_Date;
        [Column("Item_Delete_Date")]
        public System.DateTime? Item_Delete_Date
        {
            get { return _Item_Delete_Date; }
            set { _Item_Delete_Date = value; MarkColumnModified("Item_Delete_Date"); }
        }

        /// <summary>
        /// A nullable decimal allows fractional quantities, and null is kept apart from zero.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        private string _Category;
        [Column("Category")]
        public string Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        private string _Billable_Cost_Type_Name;
        [Column("Billable_Cost_Type_Name")]
        public string Billable_Cost_Type_Name
        {
            get { return _Billable_Cost_Type_Name; }
            set { _Billable_Cost_Type_Name = value; MarkColumnModified("Billable_Cost_Type_Name"); }
        }

        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        /// <summary>
        /// Install_Date is required (non-nullable) while Delete_Date below is nullable. An unset
        /// install date therefore reads as DateTime.MinValue, not null.
        /// </summary>
        private System.DateTime _Install_Date;
        [Column("Install_Date")]
        public System.DateTime Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private System.DateTime? _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime? Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }

        private System.Guid? _TechnicianGUID;
        [Column("TechnicianGUID")]
        public System.Guid? TechnicianGUID
        {
            get { return _TechnicianGUID; }
            set { _TechnicianGUID = value; MarkColumnModified("TechnicianGUID"); }
        }

        private string _Item_Type;
        [Column("Item_Type")]
        public string Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        /// <summary>
        /// Both costs are nullable here, whereas the billed charges in
        /// AssignedInvReportEquipmentServiceBilled are non-nullable decimals. Code that moves
        /// values between the two must decide what null becomes.
        /// </summary>
        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        private decimal? _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal? Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }
    }
}
