/*
 * Maps one row of the WorkPackageList table onto a serializable object in which each property
 * stands for one column. Every property follows the same pattern. A private backing field holds
 * the value, and the getter returns it unchanged. The setter stores the new value and then passes
 * the column's name to MarkColumnModified, inherited from CairsDBRecord. Reading a property never
 * marks anything; only assignment through a setter does. The class checks no values and runs no
 * queries of its own.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// TableName gives the table this class maps to. ExplicitColumns means only members carrying a
    /// Column attribute are mapped, so a new property added without one would be left out.
    /// Serializable makes the private backing fields, not the properties, the serialized state, so
    /// renaming a field changes the serialized form.
    /// </summary>
    [Serializable]
    [TableName("WorkPackageList")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkPackageList : CairsDBRecord<WorkPackageList>
    {
        /// <summary>
        /// GUID is a non-nullable Guid, so it always holds some value. The nullable Guid? members
        /// further down can instead be null when their column is empty.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed to MarkColumnModified must match the Column attribute above
            // exactly; renaming one without the other makes them diverge. The setter marks the
            // column on every assignment, even when the new value equals the old one.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// ProjectGUID is non-nullable like GUID, so every instance carries a project value.
        /// </summary>
        private System.Guid _ProjectGUID;
        [Column("ProjectGUID")]
        public System.Guid ProjectGUID
        {
            get { return _ProjectGUID; }
            set { _ProjectGUID = value; MarkColumnModified("ProjectGUID"); }
        }

        /// <summary>
        /// OrderGUID through GeneralTaskGUID are all nullable Guid? members, and nothing in this
        /// class requires any particular one of them to be filled.
        /// </summary>
        private System.Guid? _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid? OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        private System.Guid? _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid? PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }

        private System.Guid? _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid? SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private System.Guid? _CircuitGUID;
        [Column("CircuitGUID")]
        public System.Guid? CircuitGUID
        {
            get { return _CircuitGUID; }
            set { _CircuitGUID = value; MarkColumnModified("CircuitGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        private System.Guid? _AuthCodeGUID;
        [Column("AuthCodeGUID")]
        public System.Guid? AuthCodeGUID
        {
            get { return _AuthCodeGUID; }
            set { _AuthCodeGUID = value; MarkColumnModified("AuthCodeGUID"); }
        }

        private System.Guid? _CellPhoneGUID;
        [Column("CellPhoneGUID")]
        public System.Guid? CellPhoneGUID
        {
            get { return _CellPhoneGUID; }
            set { _CellPhoneGUID = value; MarkColumnModified("CellPhoneGUID"); }
        }

        private System.Guid? _GeneralTaskGUID;
        [Column("GeneralTaskGUID")]
        public System.Guid? GeneralTaskGUID
        {
            get { return _GeneralTaskGUID; }
            set { _GeneralTaskGUID = value; MarkColumnModified("GeneralTaskGUID"); }
        }

        /// <summary>
        /// Text columns are plain strings, so null and an empty string stay distinct values;
        /// nothing here trims, limits or checks their length.
        /// </summary>
        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        /// <summary>
        /// Is_Trouble_Ticket has three states: true, false and null. A test such as
        /// Is_Trouble_Ticket == true treats null the same as false.
        /// </summary>
        private bool? _Is_Trouble_Ticket;
        [Column("Is_Trouble_Ticket")]
        public bool? Is_Trouble_Ticket
        {
            get { return _Is_Trouble_Ticket; }
            set { _Is_Trouble_Ticket = value; MarkColumnModified("Is_Trouble_Ticket"); }
        }

        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }

        /// <summary>
        /// Package_Type and Package_Action are byte?, so they hold 0 to 255 or null. Assigning an
        /// int needs an explicit cast, and in an unchecked context (byte)300 becomes 44 instead of
        /// failing.
        /// </summary>
        private byte? _Package_Type;
        [Column("Package_Type")]
        public byte? Package_Type
        {
            get { return _Package_Type; }
            set { _Package_Type = value; MarkColumnModified("Package_Type"); }
        }

        private byte? _Package_Action;
        [Column("Package_Action")]
        public byte? Package_Action
        {
            get { return _Package_Action; }
            set { _Package_Action = value; MarkColumnModified("Package_Action"); }
        }

        /// <summary>
        /// Resource_Approval_Status is an int? while Order_Status below is a byte?, so the two
        /// status columns accept different ranges.
        /// </summary>
        private int? _Resource_Approval_Status;
        [Column("Resource_Approval_Status")]
        public int? Resource_Approval_Status
        {
            get { return _Resource_Approval_Status; }
            set { _Resource_Approval_Status = value; MarkColumnModified("Resource_Approval_Status"); }
        }

        private string _Resource_Notes;
        [Column("Resource_Notes")]
        public string Resource_Notes
        {
            get { return _Resource_Notes; }
            set { _Resource_Notes = value; MarkColumnModified("Resource_Notes"); }
        }

        private string _Request_Notes;
        [Column("Request_Notes")]
        public string Request_Notes
        {
            get { return _Request_Notes; }
            set { _Request_Notes = value; MarkColumnModified("Request_Notes"); }
        }

        private byte? _Order_Status;
        [Column("Order_Status")]
        public byte? Order_Status
        {
            get { return _Order_Status; }
            set { _Order_Status = value; MarkColumnModified("Order_Status"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// The two cost columns are decimal?, so a null cost stays distinct from a cost of 0.
        /// </summary>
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

        /// <summary>
        /// Cancel_Package_Date stays null until a date is assigned or read from the row.
        /// </summary>
        private System.DateTime? _Cancel_Package_Date;
        [Column("Cancel_Package_Date")]
        public System.DateTime? Cancel_Package_Date
        {
            get { return _Cancel_Package_Date; }
            set { _Cancel_Package_Date = value; MarkColumnModified("Cancel_Package_Date"); }
        }

        private string _Work_Order_Description;
        [Column("Work_Order_Description")]
        public string Work_Order_Description
        {
            get { return _Work_Order_Description; }
            set { _Work_Order_Description = value; MarkColumnModified("Work_Order_Description"); }
        }

        /// <summary>
        /// Columns are matched by the name in each Column attribute, so the position of these two
        /// members after Work_Order_Description does not affect mapping.
        /// </summary>
        private System.Guid? _AS5300PhoneGUID;
        [Column("AS5300PhoneGUID")]
        public System.Guid? AS5300PhoneGUID
        {
            get { return _AS5300PhoneGUID; }
            set { _AS5300PhoneGUID = value; MarkColumnModified("AS5300PhoneGUID"); }
        }

        private System.Guid? _CiscoPhoneGUID;
        [Column("CiscoPhoneGUID")]
        public System.Guid? CiscoPhoneGUID
        {
            get { return _CiscoPhoneGUID; }
            set { _CiscoPhoneGUID = value; MarkColumnModified("CiscoPhoneGUID"); }
        }
    }
}
