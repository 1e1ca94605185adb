/*
 * Maps one contact row of tblPreventiveMaintenanceJobEmail, attached to a job through
 * PreventiveMaintenanceJobMainGUID. The row holds a contact name, an e-mail address, two phone
 * numbers and five spare text columns. Each setter stores its value and then reports its column
 * name to the inherited MarkColumnModified. The constructor seeds a random key through the GUID
 * setter, so a new contact starts with that column flagged.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("tblPreventiveMaintenanceJobEmail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobEmail : CairsDBRecord<PreventiveMaintenanceJobEmail>
    {
        public PreventiveMaintenanceJobEmail()
        {
            // Only GUID is set here; every string column starts null and the link column starts at
            // its default until assigned.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _PreventiveMaintenanceJobMainGUID;
        [Column("PreventiveMaintenanceJobMainGUID")]
        public System.Guid PreventiveMaintenanceJobMainGUID
        {
            get { return _PreventiveMaintenanceJobMainGUID; }
            // The link column is named PreventiveMaintenanceJobMainGUID, not
            // PreventiveMaintenanceJobGUID as in the Assoc tables, so queries joining on it must
            // use this name.
            set { _PreventiveMaintenanceJobMainGUID = value; MarkColumnModified("PreventiveMaintenanceJobMainGUID"); }
        }

        private string _Contact_Name;
        [Column("Contact_Name")]
        public string Contact_Name
        {
            get { return _Contact_Name; }
            // Contact_Name is free text; the setter stores whatever it gets, including null, and
            // flags the column.
            set { _Contact_Name = value; MarkColumnModified("Contact_Name"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            // Email_Address is stored exactly as given; the setter does no format check, and one
            // row holds one address.
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Contact_Primary_Number;
        [Column("Contact_Primary_Number")]
        public string Contact_Primary_Number
        {
            get { return _Contact_Primary_Number; }
            // Both phone numbers are strings, so spaces, dashes and leading zeros are kept exactly
            // as entered.
            set { _Contact_Primary_Number = value; MarkColumnModified("Contact_Primary_Number"); }
        }

        private string _Contact_Alternate_Number;
        [Column("Contact_Alternate_Number")]
        public string Contact_Alternate_Number
        {
            get { return _Contact_Alternate_Number; }
            // Contact_Alternate_Number is a separate column from the primary number, and setting
            // one never touches the other.
            set { _Contact_Alternate_Number = value; MarkColumnModified("Contact_Alternate_Number"); }
        }

        private string _Preventive_Maintenance_Job_Email_Misc_1;
        [Column("Preventive_Maintenance_Job_Email_Misc_1")]
        public string Preventive_Maintenance_Job_Email_Misc_1
        {
            get { return _Preventive_Maintenance_Job_Email_Misc_1; }
            // The five Misc columns are identical free-text fields, and each carries its own
            // numbered name into MarkColumnModified. A copied setter must have its suffix changed
            // too, or it would flag the wrong column.
            set { _Preventive_Maintenance_Job_Email_Misc_1 = value; MarkColumnModified("Preventive_Maintenance_Job_Email_Misc_1"); }
        }

        private string _Preventive_Maintenance_Job_Email_Misc_2;
        [Column("Preventive_Maintenance_Job_Email_Misc_2")]
        public string Preventive_Maintenance_Job_Email_Misc_2
        {
            get { return _Preventive_Maintenance_Job_Email_Misc_2; }
            set { _Preventive_Maintenance_Job_Email_Misc_2 = value; MarkColumnModified("Preventive_Maintenance_Job_Email_Misc_2"); }
        }

        private string _Preventive_Maintenance_Job_Email_Misc_3;
        [Column("Preventive_Maintenance_Job_Email_Misc_3")]
        public string Preventive_Maintenance_Job_Email_Misc_3
        {
            get { return _Preventive_Maintenance_Job_Email_Misc_3; }
            set { _Preventive_Maintenance_Job_Email_Misc_3 = value; MarkColumnModified("Preventive_Maintenance_Job_Email_Misc_3"); }
        }

        private string _Preventive_Maintenance_Job_Email_Misc_4;
        [Column("Preventive_Maintenance_Job_Email_Misc_4")]
        public string Preventive_Maintenance_Job_Email_Misc_4
        {
            get { return _Preventive_Maintenance_Job_Email_Misc_4; }
            set { _Preventive_Maintenance_Job_Email_Misc_4 = value; MarkColumnModified("Preventive_Maintenance_Job_Email_Misc_4"); }
        }

        private string _Preventive_Maintenance_Job_Email_Misc_5;
        [Column("Preventive_Maintenance_Job_Email_Misc_5")]
        public string Preventive_Maintenance_Job_Email_Misc_5
        {
            get { return _Preventive_Maintenance_Job_Email_Misc_5; }
            // Misc_5 is the last spare column; adding a sixth means a new Column attribute and a
            // matching MarkColumnModified string.
            set { _Preventive_Maintenance_Job_Email_Misc_5 = value; MarkColumnModified("Preventive_Maintenance_Job_Email_Misc_5"); }
        }
    }
}
