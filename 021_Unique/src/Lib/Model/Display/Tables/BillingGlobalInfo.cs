/*
 * Holds billing-wide contact and branding settings: a contact name, a postal address split into
 * street, city, state or province, zip or postal code and country or region, a contact number, a
 * web site, an icon stored as bytes, and the title and certify texts for bill notices. Each
 * property stores its value and then marks its column modified. The constructor assigns a new GUID
 * key; nothing in this class limits how many such rows exist.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingGlobalInfo")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingGlobalInfo : CairsDBRecord<BillingGlobalInfo>
    {
        public BillingGlobalInfo()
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

        private string _Contact;
        [Column("Contact")]
        public string Contact
        {
            get { return _Contact; }
            set { _Contact = value; MarkColumnModified("Contact"); }
        }

        /// <summary>
        /// Address parts are separate strings that may each be null, so code that formats an
        /// address must handle missing parts.
        /// </summary>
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

        private string _Contact_Number;
        [Column("Contact_Number")]
        public string Contact_Number
        {
            get { return _Contact_Number; }
            set { _Contact_Number = value; MarkColumnModified("Contact_Number"); }
        }

        private string _Web_Site;
        [Column("Web_Site")]
        public string Web_Site
        {
            get { return _Web_Site; }
            set { _Web_Site = value; MarkColumnModified("Web_Site"); }
        }

        /// <summary>
        /// The setter keeps the array reference it is given, so changing that array's bytes later
        /// alters the stored icon without any call to MarkColumnModified.
        /// </summary>
        private byte[] _Bill_Icon;
        [Column("Bill_Icon")]
        public byte[] Bill_Icon
        {
            get { return _Bill_Icon; }
            set { _Bill_Icon = value; MarkColumnModified("Bill_Icon"); }
        }

        /// <summary>
        /// Bill_Notice_Title and Certify_Notice_Text are plain strings with no length or format
        /// check here.
        /// </summary>
        private string _Bill_Notice_Title;
        [Column("Bill_Notice_Title")]
        public string Bill_Notice_Title
        {
            get { return _Bill_Notice_Title; }
            set { _Bill_Notice_Title = value; MarkColumnModified("Bill_Notice_Title"); }
        }

        private string _Certify_Notice_Text;
        [Column("Certify_Notice_Text")]
        public string Certify_Notice_Text
        {
            get { return _Certify_Notice_Text; }
            set { _Certify_Notice_Text = value; MarkColumnModified("Certify_Notice_Text"); }
        }
    }
}
