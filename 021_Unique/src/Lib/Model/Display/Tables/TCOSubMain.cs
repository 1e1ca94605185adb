/*
 * Maps rows of the TCOSubMain table to an object with one Guid column and six string columns.
 * Every setter writes its backing field and then calls MarkColumnModified with the name from its
 * Column attribute. There is no constructor, so a new instance starts with every field at its
 * language default.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TCOSubMain")]
    [ExplicitColumns]
    [DisplayModel]
    public class TCOSubMain : CairsDBRecord<TCOSubMain>
    {
        /// <summary>
        /// GUID is an ordinary column here. No PrimaryKey attribute names it and nothing assigns
        /// it, unlike the classes further down that generate their own key in the constructor.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Telephone_Control_Officer_Grp;
        [Column("Telephone_Control_Officer_Grp")]
        public string Telephone_Control_Officer_Grp
        {
            get { return _Telephone_Control_Officer_Grp; }
            set { _Telephone_Control_Officer_Grp = value; MarkColumnModified("Telephone_Control_Officer_Grp"); }
        }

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

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        private string _Rank;
        /// <summary>
        /// Rank is mapped as free text. The class applies no format, length or range check to it or
        /// to any other string column.
        /// </summary>
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }
    }
}
