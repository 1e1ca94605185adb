/*
 * Maps one row of the PhoneBookSection table to an object that records which of its columns have
 * been set. Every setter stores the value and then passes that column's name to the inherited
 * MarkColumnModified. The constructor gives the row its key through the same setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PhoneBookSection")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PhoneBookSection : CairsDBRecord<PhoneBookSection>
    {
        public PhoneBookSection()
        {
            // A new section gets a random key, and because the key goes through the setter, its
            // column is flagged as modified from construction on.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // In every setter the string passed to MarkColumnModified matches the Column name
            // exactly, so keep the two equal when renaming.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            // SiteGUID is not nullable here, unlike in PortGroup, so every section object carries
            // a site value.
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Phone_Book_Section_Code;
        [Column("Phone_Book_Section_Code")]
        public string Phone_Book_Section_Code
        {
            get { return _Phone_Book_Section_Code; }
            set { _Phone_Book_Section_Code = value; MarkColumnModified("Phone_Book_Section_Code"); }
        }

        private string _Phone_Book_Section_Name;
        [Column("Phone_Book_Section_Name")]
        public string Phone_Book_Section_Name
        {
            get { return _Phone_Book_Section_Name; }
            set { _Phone_Book_Section_Name = value; MarkColumnModified("Phone_Book_Section_Name"); }
        }

        private int _Sort_Order;
        [Column("Sort_Order")]
        public int Sort_Order
        {
            get { return _Sort_Order; }
            // Sort_Order is a plain int that the setter does not bound or check.
            set { _Sort_Order = value; MarkColumnModified("Sort_Order"); }
        }

        private bool _New_Page;
        [Column("New_Page")]
        public bool New_Page
        {
            get { return _New_Page; }
            set { _New_Page = value; MarkColumnModified("New_Page"); }
        }
    }
}
