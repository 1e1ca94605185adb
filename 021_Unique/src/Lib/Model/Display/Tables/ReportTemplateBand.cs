/*
 * Maps ReportTemplateBand rows. Each row carries a ReportTemplateGUID and a nullable
 * ParentBandGUID, along with a byte index, caption, action key, table name, search text, a text
 * Sort_Order, a Search_By_Child_Band flag and a binary InitialLoadModel. The constructor creates
 * the band's own GUID key because the key is not generated by the database. Each setter reports
 * its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ReportTemplateBand")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ReportTemplateBand : CairsDBRecord<ReportTemplateBand>
    {
        public ReportTemplateBand()
        {
            // Runs the setter, so the key is marked modified on creation.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ReportTemplateGUID;
        [Column("ReportTemplateGUID")]
        public System.Guid ReportTemplateGUID
        {
            get { return _ReportTemplateGUID; }
            set { _ReportTemplateGUID = value; MarkColumnModified("ReportTemplateGUID"); }
        }

        /// <summary>
        /// A byte, so the index can only be 0 to 255. A new band starts at 0.
        /// </summary>
        private byte _BandIndex;
        [Column("BandIndex")]
        public byte BandIndex
        {
            get { return _BandIndex; }
            set { _BandIndex = value; MarkColumnModified("BandIndex"); }
        }

        private string _BandCaption;
        [Column("BandCaption")]
        public string BandCaption
        {
            get { return _BandCaption; }
            set { _BandCaption = value; MarkColumnModified("BandCaption"); }
        }

        /// <summary>
        /// Nullable, so null means this row records no parent band.
        /// </summary>
        private System.Guid? _ParentBandGUID;
        [Column("ParentBandGUID")]
        public System.Guid? ParentBandGUID
        {
            get { return _ParentBandGUID; }
            set { _ParentBandGUID = value; MarkColumnModified("ParentBandGUID"); }
        }

        private string _ActionKey;
        [Column("ActionKey")]
        public string ActionKey
        {
            get { return _ActionKey; }
            set { _ActionKey = value; MarkColumnModified("ActionKey"); }
        }

        private string _Table_Name;
        [Column("Table_Name")]
        public string Table_Name
        {
            get { return _Table_Name; }
            set { _Table_Name = value; MarkColumnModified("Table_Name"); }
        }

        private string _Search_Text;
        [Column("Search_Text")]
        public string Search_Text
        {
            get { return _Search_Text; }
            set { _Search_Text = value; MarkColumnModified("Search_Text"); }
        }

        /// <summary>
        /// Held as a string, unlike the int Sort_Order in ReportConfigurationCombined, so any text
        /// is accepted.
        /// </summary>
        private string _Sort_Order;
        [Column("Sort_Order")]
        public string Sort_Order
        {
            get { return _Sort_Order; }
            set { _Sort_Order = value; MarkColumnModified("Sort_Order"); }
        }

        private bool _Search_By_Child_Band;
        [Column("Search_By_Child_Band")]
        public bool Search_By_Child_Band
        {
            get { return _Search_By_Child_Band; }
            set { _Search_By_Child_Band = value; MarkColumnModified("Search_By_Child_Band"); }
        }

        /// <summary>
        /// Raw bytes. The getter returns the stored array itself, so edits to its elements bypass
        /// the setter and are not reported to MarkColumnModified.
        /// </summary>
        private byte[] _InitialLoadModel;
        [Column("InitialLoadModel")]
        public byte[] InitialLoadModel
        {
            get { return _InitialLoadModel; }
            set { _InitialLoadModel = value; MarkColumnModified("InitialLoadModel"); }
        }
    }
}
