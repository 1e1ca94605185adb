/*
 * Maps the AS5300Phone table to a typed record keyed on GUID, with switch, directory-number,
 * person, port and placement columns. The constructor gives each new instance a fresh GUID. Every
 * setter stores its field and then calls MarkColumnModified with its column name, so a new object
 * has GUID marked before any other property is set. Because the key is not auto-incremented, the
 * GUID made here is the one an insert carries unless the caller replaces it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false tells the mapper that the database does not generate the key, so the
    /// GUID must already be on the object before an insert.
    /// </summary>
    [Serializable]
    [TableName("AS5300Phone")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AS5300Phone : CairsDBRecord<AS5300Phone>
    {
        /// <summary>
        /// The constructor assigns through the property rather than the field, which is what marks
        /// GUID modified. Any object built this way, including one later filled from a row, starts
        /// with a new GUID that a later set replaces.
        /// </summary>
        public AS5300Phone()
        {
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
        /// SwitchGUID is non-nullable while SiteGUID and OrganizationGUID are nullable, so a phone
        /// row always carries a switch id but may hold null for the other two.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Domain;
        [Column("Domain")]
        public string Domain
        {
            get { return _Domain; }
            set { _Domain = value; MarkColumnModified("Domain"); }
        }

        private string _Type;
        [Column("Type")]
        public string Type
        {
            get { return _Type; }
            set { _Type = value; MarkColumnModified("Type"); }
        }

        private string _User_Directory_Number;
        [Column("User_Directory_Number")]
        public string User_Directory_Number
        {
            get { return _User_Directory_Number; }
            set { _User_Directory_Number = value; MarkColumnModified("User_Directory_Number"); }
        }

        /// <summary>
        /// Nullable Guid, so a NULL column reads back as null. Check HasValue before using it as a
        /// key.
        /// </summary>
        private System.Guid? _NumberPlanListingGuid;
        [Column("NumberPlanListingGuid")]
        public System.Guid? NumberPlanListingGuid
        {
            get { return _NumberPlanListingGuid; }
            set { _NumberPlanListingGuid = value; MarkColumnModified("NumberPlanListingGuid"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _EMail_Address;
        [Column("EMail_Address")]
        public string EMail_Address
        {
            get { return _EMail_Address; }
            set { _EMail_Address = value; MarkColumnModified("EMail_Address"); }
        }

        /// <summary>
        /// Port, pickup group and misc values are stored as given with no format check. An empty or
        /// null string is accepted and marked modified like any other value.
        /// </summary>
        private string _AS5300_Port;
        [Column("AS5300_Port")]
        public string AS5300_Port
        {
            get { return _AS5300_Port; }
            set { _AS5300_Port = value; MarkColumnModified("AS5300_Port"); }
        }

        private string _AS5300_Call_Pickup_Group;
        [Column("AS5300_Call_Pickup_Group")]
        public string AS5300_Call_Pickup_Group
        {
            get { return _AS5300_Call_Pickup_Group; }
            set { _AS5300_Call_Pickup_Group = value; MarkColumnModified("AS5300_Call_Pickup_Group"); }
        }

        private string _AS5300_Misc_1;
        [Column("AS5300_Misc_1")]
        public string AS5300_Misc_1
        {
            get { return _AS5300_Misc_1; }
            set { _AS5300_Misc_1 = value; MarkColumnModified("AS5300_Misc_1"); }
        }

        private string _AS5300_Misc_2;
        [Column("AS5300_Misc_2")]
        public string AS5300_Misc_2
        {
            get { return _AS5300_Misc_2; }
            set { _AS5300_Misc_2 = value; MarkColumnModified("AS5300_Misc_2"); }
        }

        private string _AS5300_Misc_3;
        [Column("AS5300_Misc_3")]
        public string AS5300_Misc_3
        {
            get { return _AS5300_Misc_3; }
            set { _AS5300_Misc_3 = value; MarkColumnModified("AS5300_Misc_3"); }
        }

        private string _AS5300_Misc_4;
        [Column("AS5300_Misc_4")]
        public string AS5300_Misc_4
        {
            get { return _AS5300_Misc_4; }
            set { _AS5300_Misc_4 = value; MarkColumnModified("AS5300_Misc_4"); }
        }

        private string _AS5300_Misc_5;
        [Column("AS5300_Misc_5")]
        public string AS5300_Misc_5
        {
            get { return _AS5300_Misc_5; }
            set { _AS5300_Misc_5 = value; MarkColumnModified("AS5300_Misc_5"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Non-nullable byte, so a new phone starts with Publishing at 0 until a value is set.
        /// </summary>
        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }
    }
}
