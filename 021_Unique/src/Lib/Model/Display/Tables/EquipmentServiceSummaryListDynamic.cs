/*
 * Holds one row of EquipmentServiceSummaryListDynamic. Its columns, types and order are the same
 * as those of EquipmentServiceSummaryList, but it maps a different table name and is a separate
 * class. A column added to one does not appear in the other. Each setter stores its value and
 * reports the column name to MarkColumnModified. With no constructor, GUID keeps its default until
 * assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute is declared here, so the class names no key column and does not
    /// generate a GUID.
    /// </summary>
    [Serializable]
    [TableName("EquipmentServiceSummaryListDynamic")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceSummaryListDynamic : CairsDBRecord<EquipmentServiceSummaryListDynamic>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so a row may carry no item reference, matching the non-dynamic summary class.
        /// </summary>
        private System.Guid? _EquipmentServiceItemGUID;
        [Column("EquipmentServiceItemGUID")]
        public System.Guid? EquipmentServiceItemGUID
        {
            get { return _EquipmentServiceItemGUID; }
            set { _EquipmentServiceItemGUID = value; MarkColumnModified("EquipmentServiceItemGUID"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private bool _Is_Service_Type;
        [Column("Is_Service_Type")]
        public bool Is_Service_Type
        {
            get { return _Is_Service_Type; }
            set { _Is_Service_Type = value; MarkColumnModified("Is_Service_Type"); }
        }

        /// <summary>
        /// A byte from 0 to 255, with no meaning given to the values in this class.
        /// </summary>
        private byte _Inventory_Policy;
        [Column("Inventory_Policy")]
        public byte Inventory_Policy
        {
            get { return _Inventory_Policy; }
            set { _Inventory_Policy = value; MarkColumnModified("Inventory_Policy"); }
        }

        /// <summary>
        /// The four totals are nullable decimals, so null stays distinct from 0. Reading one as a
        /// number requires handling the null case.
        /// </summary>
        private decimal? _Total_Quantity_Available;
        [Column("Total_Quantity_Available")]
        public decimal? Total_Quantity_Available
        {
            get { return _Total_Quantity_Available; }
            set { _Total_Quantity_Available = value; MarkColumnModified("Total_Quantity_Available"); }
        }

        private decimal? _Total_Used;
        [Column("Total_Used")]
        public decimal? Total_Used
        {
            get { return _Total_Used; }
            set { _Total_Used = value; MarkColumnModified("Total_Used"); }
        }

        private decimal? _Total_One_Time_Cost;
        [Column("Total_One_Time_Cost")]
        public decimal? Total_One_Time_Cost
        {
            get { return _Total_One_Time_Cost; }
            set { _Total_One_Time_Cost = value; MarkColumnModified("Total_One_Time_Cost"); }
        }

        private decimal? _Total_Recurring_Cost;
        [Column("Total_Recurring_Cost")]
        public decimal? Total_Recurring_Cost
        {
            get { return _Total_Recurring_Cost; }
            set { _Total_Recurring_Cost = value; MarkColumnModified("Total_Recurring_Cost"); }
        }
    }
}
