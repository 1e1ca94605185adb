/*
 * Maps one Technician row: a GUID key, a name, an email address, two contact numbers and four misc
 * text columns. The constructor assigns a new GUID through the property, and every setter passes
 * its column name to MarkColumnModified, so a fresh instance already has GUID marked as modified
 * before any other field is set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Technician")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Technician : CairsDBRecord<Technician>
    {
        public Technician()
        {
            // AutoIncrement = false on the key means the value comes from the object rather than
            // the database, so it is created here.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// C# does not allow a member to share its enclosing class's name, so the property for the
        /// Technician column is named _Technician and its field __Technician; the Column attribute
        /// and the MarkColumnModified string still use Technician.
        /// </summary>
        private string __Technician;
        [Column("Technician")]
        public string _Technician
        {
            get { return __Technician; }
            set { __Technician = value; MarkColumnModified("Technician"); }
        }

        /// <summary>
        /// Email and phone values are plain strings with no format check in the setter.
        /// </summary>
        private string _EMail_Address;
        [Column("EMail_Address")]
        public string EMail_Address
        {
            get { return _EMail_Address; }
            set { _EMail_Address = value; MarkColumnModified("EMail_Address"); }
        }

        private string _Primary_Contact_Number;
        [Column("Primary_Contact_Number")]
        public string Primary_Contact_Number
        {
            get { return _Primary_Contact_Number; }
            set { _Primary_Contact_Number = value; MarkColumnModified("Primary_Contact_Number"); }
        }

        private string _Secondary_Contact_Number;
        [Column("Secondary_Contact_Number")]
        public string Secondary_Contact_Number
        {
            get { return _Secondary_Contact_Number; }
            set { _Secondary_Contact_Number = value; MarkColumnModified("Secondary_Contact_Number"); }
        }

        /// <summary>
        /// The misc columns are numbered text slots; the number in each property name must match
        /// the string in both its Column attribute and its MarkColumnModified call.
        /// </summary>
        private string _Technician_Misc_1;
        [Column("Technician_Misc_1")]
        public string Technician_Misc_1
        {
            get { return _Technician_Misc_1; }
            set { _Technician_Misc_1 = value; MarkColumnModified("Technician_Misc_1"); }
        }

        private string _Technician_Misc_2;
        [Column("Technician_Misc_2")]
        public string Technician_Misc_2
        {
            get { return _Technician_Misc_2; }
            set { _Technician_Misc_2 = value; MarkColumnModified("Technician_Misc_2"); }
        }

        private string _Technician_Misc_3;
        [Column("Technician_Misc_3")]
        public string Technician_Misc_3
        {
            get { return _Technician_Misc_3; }
            set { _Technician_Misc_3 = value; MarkColumnModified("Technician_Misc_3"); }
        }

        private string _Technician_Misc_4;
        [Column("Technician_Misc_4")]
        public string Technician_Misc_4
        {
            get { return _Technician_Misc_4; }
            set { _Technician_Misc_4 = value; MarkColumnModified("Technician_Misc_4"); }
        }
    }
}
