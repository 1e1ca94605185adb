/*
 * Maps rows of the AssignedInvReport table. Each row pairs an item's site, equipment, serial and
 * type details with its quantity, one-time and recurring costs, install and delete dates, account,
 * and billing-period and billed-charge columns. It also holds a fiscal year and optional
 * work-order and service-type keys. No PrimaryKey attribute or constructor is declared, so GUID is
 * never generated here. Each setter stores its value and reports the column to MarkColumnModified,
 * with no computation between columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AssignedInvReport")]
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReport : CairsDBRecord<AssignedInvReport>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SiteGUID is optional while Site holds text. They are separate columns, and nothing keeps
        /// the name in step with the key.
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
        /// Item_Delete_Date and Delete_Date are distinct nullable dates, and the class relates
        /// neither one to the other or to Install_Date.
        /// </summary>
        private System.DateTime? _Item_Delete_Date;
        [Column("Item_Delete_Date")]
        public System.DateTime? Item_Delete_Date
        {
            get { return _Item_Delete_Date; }
            set { _Item_Delete_Date = value; MarkColumnModified("Item_Delete_Date"); }
        }

        private string _Item_Type;
        [Column("Item_Type")]
        public string Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        /// <summary>
        /// Quantity and the money columns use decimal?, which keeps base-10 amounts exact: 0.10m
        /// added three times sums to exactly 0.30m, where double would not.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        /// <summary>
        /// One_Time_Cost and Recurring_Cost sit beside Billed_One_Time_Charge and
        /// Billed_Recurring_Charge. The setters copy nothing between them, so a cost and its billed
        /// charge can differ, or either can be null.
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

        private string _Order_or_Ticket_Number;
        [Column("Order_or_Ticket_Number")]
        public string Order_or_Ticket_Number
        {
            get { return _Order_or_Ticket_Number; }
            set { _Order_or_Ticket_Number = value; MarkColumnModified("Order_or_Ticket_Number"); }
        }

        private string _Technician;
        [Column("Technician")]
        public string Technician
        {
            get { return _Technician; }
            set { _Technician = value; MarkColumnModified("Technician"); }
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

        /// <summary>
        /// TypeOfServiceGUID and WorkOrderGUID are optional keys, so null stands for no link.
        /// </summary>
        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        /// <summary>
        /// Install_Date is the only non-nullable date here, so an instance never given one holds
        /// DateTime's default value.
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

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Bill_From_Date and Bill_To_Date are independent nullable values. Either may be null on
        /// its own, and nothing checks their order.
        /// </summary>
        private System.DateTime? _Bill_From_Date;
        [Column("Bill_From_Date")]
        public System.DateTime? Bill_From_Date
        {
            get { return _Bill_From_Date; }
            set { _Bill_From_Date = value; MarkColumnModified("Bill_From_Date"); }
        }

        private System.DateTime? _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime? Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        private decimal? _Billed_One_Time_Charge;
        [Column("Billed_One_Time_Charge")]
        public decimal? Billed_One_Time_Charge
        {
            get { return _Billed_One_Time_Charge; }
            set { _Billed_One_Time_Charge = value; MarkColumnModified("Billed_One_Time_Charge"); }
        }

        /// <summary>
        /// Null propagates through decimal? arithmetic, so Billed_Recurring_Charge + 5m is null
        /// when the charge is null. Totals need GetValueOrDefault() or ?? 0 first.
        /// </summary>
        private decimal? _Billed_Recurring_Charge;
        [Column("Billed_Recurring_Charge")]
        public decimal? Billed_Recurring_Charge
        {
            get { return _Billed_Recurring_Charge; }
            set { _Billed_Recurring_Charge = value; MarkColumnModified("Billed_Recurring_Charge"); }
        }

        /// <summary>
        /// Fiscal_Year is stored as a string, so comparisons order it as text, and "9" sorts after
        /// "10".
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// This is the last mapped column. Under ExplicitColumns, a property without a Column
        /// attribute would be neither read nor written.
        /// </summary>
        private System.Guid? _WorkOrderGUID;
        [Column("WorkOrderGUID")]
        public System.Guid? WorkOrderGUID
        {
            get { return _WorkOrderGUID; }
            set { _WorkOrderGUID = value; MarkColumnModified("WorkOrderGUID"); }
        }
    }
}
