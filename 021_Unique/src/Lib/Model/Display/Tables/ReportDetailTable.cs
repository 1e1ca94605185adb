using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ReportDetailTables")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ReportDetailTable : CairsDBRecord<ReportDetailTable>
    {
        public ReportDetailTable()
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
        /// The constructor leaves this as Guid.Empty, so it points at no row until it is set.
        /// </summary>
        private System.Guid _ReportDetailGUID;
        [Column("ReportDetailGUID")]
        public System.Guid ReportDetailGUID
        {
            get { return _ReportDetailGUID; }
            set { _ReportDetailGUID = value; MarkColumnModified("ReportDetailGUID"); }
        }

        /// <summary>
        /// The property is named Table and maps to a column of the same name.
        /// </summary>
        private string _Table;
        [Column("Table")]
        public string Table
        {
            get { return _Table; }
            set { _Table = value; MarkColumnModified("Table"); }
        }

        private string _DisplayName;
        [Column("DisplayName")]
        public string DisplayName
        {
            get { return _DisplayName; }
            set { _DisplayName = value; MarkColumnModified("DisplayName"); }
        }
    }
}
