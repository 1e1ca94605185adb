/*
 * Maps a row of SubscriberUnofficialDetail onto a serializable record with name, account, address
 * and date columns. Every property follows one pattern: the getter returns a private backing
 * field, and the setter stores the new value and then calls MarkColumnModified from the
 * CairsDBRecord base with the same string that appears in its Column attribute. The class
 * attributes name the table and, through ExplicitColumns, limit mapping to members carrying
 * Column, and no PrimaryKey is declared. The class holds no logic of its own, so it enforces no
 * rule between columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Runtime serialization of a [Serializable] type works on fields. An instance restored that
    /// way gets its backing fields set without any setter running, so MarkColumnModified is not
    /// called.
    /// </summary>
    [Serializable]
    [TableName("SubscriberUnofficialDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberUnofficialDetail : CairsDBRecord<SubscriberUnofficialDetail>
    {
        /// <summary>
        /// Assigning the same value again still calls MarkColumnModified, because the setter does
        /// not compare the old and new values.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Last_Name comes before First_Name here, the reverse of SubscriberNotesView. Each
        /// property is tied to its column by the name in its attribute, not by its position in the
        /// class.
        /// </summary>
        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// Stored as a raw byte rather than an enum, so any value from 0 through 255 is accepted.
        /// </summary>
        private byte _Publishing_Option;
        [Column("Publishing_Option")]
        public byte Publishing_Option
        {
            get { return _Publishing_Option; }
            set { _Publishing_Option = value; MarkColumnModified("Publishing_Option"); }
        }

        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// Kept as a string, so no numeric parsing or range check applies when it is set.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Street;
        [Column("Street")]
        public string Street
        {
            get { return _Street; }
            set { _Street = value; MarkColumnModified("Street"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        private string _State_Province;
        [Column("State_Province")]
        public string State_Province
        {
            get { return _State_Province; }
            set { _State_Province = value; MarkColumnModified("State_Province"); }
        }

        private string _Zip_Postal;
        [Column("Zip_Postal")]
        public string Zip_Postal
        {
            get { return _Zip_Postal; }
            set { _Zip_Postal = value; MarkColumnModified("Zip_Postal"); }
        }

        private string _Country_Region;
        [Column("Country_Region")]
        public string Country_Region
        {
            get { return _Country_Region; }
            set { _Country_Region = value; MarkColumnModified("Country_Region"); }
        }

        private string _Address_Type;
        [Column("Address_Type")]
        public string Address_Type
        {
            get { return _Address_Type; }
            set { _Address_Type = value; MarkColumnModified("Address_Type"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        /// <summary>
        /// Open_Date and Close_Date are nullable, so a missing date is null. The setters do not
        /// check that Close_Date falls after Open_Date.
        /// </summary>
        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        private string _Current_Status;
        [Column("Current_Status")]
        public string Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        private string _Middle_Name;
        [Column("Middle_Name")]
        public string Middle_Name
        {
            get { return _Middle_Name; }
            set { _Middle_Name = value; MarkColumnModified("Middle_Name"); }
        }

        private string _Rank;
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }

        /// <summary>
        /// Like the open and close dates, the two billing dates are set independently, and nothing
        /// here puts them in order.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        /// <summary>
        /// Nullable bool: null, true and false are three distinct states. A reader testing Disabled
        /// == true treats null the same as false.
        /// </summary>
        private bool? _Disabled;
        [Column("Disabled")]
        public bool? Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }
    }
}
