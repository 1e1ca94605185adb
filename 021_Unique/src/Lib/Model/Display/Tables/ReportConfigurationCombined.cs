using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ReportConfigurationCombined")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ReportConfigurationCombined : CairsDBRecord<ReportConfigurationCombined>
    {
        public ReportConfigurationCombined()
        {
            // Runs the setter, so the new key is also marked modified.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _MasterReportConfigurationGUID;
        [Column("MasterReportConfigurationGUID")]
        public System.Guid MasterReportConfigurationGUID
        {
            get { return _MasterReportConfigurationGUID; }
            set { _MasterReportConfigurationGUID = value; MarkColumnModified("MasterReportConfigurationGUID"); }
        }

        private System.Guid _SubReportConfigurationGUID;
        [Column("SubReportConfigurationGUID")]
        public System.Guid SubReportConfigurationGUID
        {
            get { return _SubReportConfigurationGUID; }
            set { _SubReportConfigurationGUID = value; MarkColumnModified("SubReportConfigurationGUID"); }
        }

        /// <summary>
        /// A plain int that starts at 0, so entries never given an order all share 0.
        /// </summary>
        private int _Sort_Order;
        [Column("Sort_Order")]
        public int Sort_Order
        {
            get { return _Sort_Order; }
            set { _Sort_Order = value; MarkColumnModified("Sort_Order"); }
        }
    }
}
