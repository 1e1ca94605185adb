/*
 * Maps ReportTemplate rows: a report name, heading text, three string keys (PrimaryActionKey,
 * MenuKey, ViewKey) and a byte Report_Type. NPoco is told the key is not auto-incremented, so the
 * constructor creates the GUID key. Each setter marks its column through MarkColumnModified under
 * the same name as its Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ReportTemplate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ReportTemplate : CairsDBRecord<ReportTemplate>
    {
        public ReportTemplate()
        {
            // Assigned through the property, so the fresh key also counts as modified.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Report_Name;
        [Column("Report_Name")]
        public string Report_Name
        {
            get { return _Report_Name; }
            set { _Report_Name = value; MarkColumnModified("Report_Name"); }
        }

        private string _Heading_Text;
        [Column("Heading_Text")]
        public string Heading_Text
        {
            get { return _Heading_Text; }
            set { _Heading_Text = value; MarkColumnModified("Heading_Text"); }
        }

        /// <summary>
        /// Plain strings with no check here; null is kept as null.
        /// </summary>
        private string _PrimaryActionKey;
        [Column("PrimaryActionKey")]
        public string PrimaryActionKey
        {
            get { return _PrimaryActionKey; }
            set { _PrimaryActionKey = value; MarkColumnModified("PrimaryActionKey"); }
        }

        private string _MenuKey;
        [Column("MenuKey")]
        public string MenuKey
        {
            get { return _MenuKey; }
            set { _MenuKey = value; MarkColumnModified("MenuKey"); }
        }

        private string _ViewKey;
        [Column("ViewKey")]
        public string ViewKey
        {
            get { return _ViewKey; }
            set { _ViewKey = value; MarkColumnModified("ViewKey"); }
        }

        /// <summary>
        /// A byte, so only 0 to 255 fit. A new template starts at 0 until this is set.
        /// </summary>
        private byte _Report_Type;
        [Column("Report_Type")]
        public byte Report_Type
        {
            get { return _Report_Type; }
            set { _Report_Type = value; MarkColumnModified("Report_Type"); }
        }
    }
}
