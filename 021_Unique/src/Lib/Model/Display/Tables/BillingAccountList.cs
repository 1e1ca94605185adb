/*
 * Maps one row of the BillingAccountList table or view onto a serializable record in which each
 * property reads and writes its own private backing field. Every setter also passes its column
 * name to MarkColumnModified, which is inherited from CairsDBRecord, so each assignment is
 * reported per column. The class declares no primary key attribute and no constructor, so a new
 * instance starts with every field at its type default.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Under NPoco's ExplicitColumns rule, only properties that carry a Column attribute are
    /// mapped, so any new property needs its own Column attribute before it is read from or written
    /// to the table.
    /// </summary>
    [Serializable]
    [TableName("BillingAccountList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountList : CairsDBRecord<BillingAccountList>
    {
        /// <summary>
        /// This is non-nullable, so a new or unloaded instance holds Guid.Empty here rather than
        /// null.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed to MarkColumnModified must match the Column attribute text
            // exactly, because renaming one without the other makes the reported name differ from
            // the mapped column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This is nullable, so a row whose column is empty can still be read; compare it against
        /// null, not Guid.Empty.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Subscriber;
        [Column("Subscriber")]
        public string Subscriber
        {
            get { return _Subscriber; }
            set { _Subscriber = value; MarkColumnModified("Subscriber"); }
        }

        /// <summary>
        /// The three Allow flags are plain bool, so they default to false, and a NULL in the column
        /// has no representation here.
        /// </summary>
        private bool _Allow_Call_Charges;
        [Column("Allow_Call_Charges")]
        public bool Allow_Call_Charges
        {
            get { return _Allow_Call_Charges; }
            set { _Allow_Call_Charges = value; MarkColumnModified("Allow_Call_Charges"); }
        }

        private bool _Allow_One_Time_Charges;
        [Column("Allow_One_Time_Charges")]
        public bool Allow_One_Time_Charges
        {
            get { return _Allow_One_Time_Charges; }
            set { _Allow_One_Time_Charges = value; MarkColumnModified("Allow_One_Time_Charges"); }
        }

        private bool _Allow_Recurring_Charges;
        [Column("Allow_Recurring_Charges")]
        public bool Allow_Recurring_Charges
        {
            get { return _Allow_Recurring_Charges; }
            set { _Allow_Recurring_Charges = value; MarkColumnModified("Allow_Recurring_Charges"); }
        }

        /// <summary>
        /// A single byte holds only the values 0 to 255, and this class attaches no meaning to any
        /// of them.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        private System.Guid? _Site_GUID;
        [Column("Site_GUID")]
        public System.Guid? Site_GUID
        {
            get { return _Site_GUID; }
            set { _Site_GUID = value; MarkColumnModified("Site_GUID"); }
        }

        private string _Site_Name;
        [Column("Site_Name")]
        public string Site_Name
        {
            get { return _Site_Name; }
            set { _Site_Name = value; MarkColumnModified("Site_Name"); }
        }

        private System.Guid? _Org_GUID;
        [Column("Org_GUID")]
        public System.Guid? Org_GUID
        {
            get { return _Org_GUID; }
            set { _Org_GUID = value; MarkColumnModified("Org_GUID"); }
        }

        /// <summary>
        /// This date is nullable, so unlike the GUID a missing value stays null instead of falling
        /// back to DateTime.MinValue.
        /// </summary>
        private System.DateTime? _Created_Date;
        [Column("Created_Date")]
        public System.DateTime? Created_Date
        {
            get { return _Created_Date; }
            set { _Created_Date = value; MarkColumnModified("Created_Date"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private System.Guid? _BillingAddressGUID;
        [Column("BillingAddressGUID")]
        public System.Guid? BillingAddressGUID
        {
            get { return _BillingAddressGUID; }
            set { _BillingAddressGUID = value; MarkColumnModified("BillingAddressGUID"); }
        }
    }
}
