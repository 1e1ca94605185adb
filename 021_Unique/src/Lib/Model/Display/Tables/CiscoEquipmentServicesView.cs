/*
 * Maps rows of CiscoEquipmentServicesView, a flat record of equipment and services against a phone
 * button on a switch, with names, quantities, costs, dates and free text. Unlike the keyed table
 * classes beside it, it declares no PrimaryKey attribute and no constructor, so no GUID is ever
 * generated here. Setters still store each value and report its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoEquipmentServicesView")]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoEquipmentServicesView : CairsDBRecord<CiscoEquipmentServicesView>
    {
        /// <summary>
        /// Filled only by assignment or by mapping a row; no constructor generates it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _End_User;
        [Column("End_User")]
        public string End_User
        {
            get { return _End_User; }
            set { _End_User = value; MarkColumnModified("End_User"); }
        }

        /// <summary>
        /// Non-nullable int, unlike the decimal and date columns below, so a new instance starts at
        /// 0 rather than null.
        /// </summary>
        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// Text, as in CiscoDirectory, so leading zeros and symbols are kept.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// A plain string rather than a key, so any value read from the view is kept as is with no
        /// lookup.
        /// </summary>
        private string _EquipmentServiceType;
        [Column("EquipmentServiceType")]
        public string EquipmentServiceType
        {
            get { return _EquipmentServiceType; }
            set { _EquipmentServiceType = value; MarkColumnModified("EquipmentServiceType"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        /// <summary>
        /// Quantity and both cost columns are nullable decimals, so null stays separate from zero;
        /// nothing here multiplies quantity by cost or checks the sign.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        private decimal? _Adjusted_One_Time_Cost;
        [Column("Adjusted_One_Time_Cost")]
        public decimal? Adjusted_One_Time_Cost
        {
            get { return _Adjusted_One_Time_Cost; }
            set { _Adjusted_One_Time_Cost = value; MarkColumnModified("Adjusted_One_Time_Cost"); }
        }

        private decimal? _Adjusted_Recurring_Cost;
        [Column("Adjusted_Recurring_Cost")]
        public decimal? Adjusted_Recurring_Cost
        {
            get { return _Adjusted_Recurring_Cost; }
            set { _Adjusted_Recurring_Cost = value; MarkColumnModified("Adjusted_Recurring_Cost"); }
        }

        /// <summary>
        /// Nullable dates: null means no value was recorded, and no ordering between Install_Date
        /// and Delete_Date is enforced here.
        /// </summary>
        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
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

        /// <summary>
        /// Serial_Number, Location and Notes are free text with no length or format rules applied
        /// by the class.
        /// </summary>
        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
