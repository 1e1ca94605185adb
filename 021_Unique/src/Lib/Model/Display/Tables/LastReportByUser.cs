/*
 * Maps one LastReportByUser row, which holds a user GUID, menu, report and schema keys, and an
 * optional page number and page size. Because ExplicitColumns is set, only properties with a
 * Column attribute are mapped. Each setter stores its value and then reports its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("LastReportByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class LastReportByUser : CairsDBRecord<LastReportByUser>
    {
        /// <summary>
        /// The primary key has AutoIncrement set to false, so the database does not produce it and
        /// a fresh GUID is supplied at construction.
        /// </summary>
        public LastReportByUser()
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

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _MenuKey;
        [Column("MenuKey")]
        public string MenuKey
        {
            get { return _MenuKey; }
            set { _MenuKey = value; MarkColumnModified("MenuKey"); }
        }

        private string _ReportKey;
        [Column("ReportKey")]
        public string ReportKey
        {
            get { return _ReportKey; }
            set { _ReportKey = value; MarkColumnModified("ReportKey"); }
        }

        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        /// <summary>
        /// Page and PageSize are nullable, so a row with no stored paging keeps null rather than
        /// zero.
        /// </summary>
        private int? _Page;
        [Column("Page")]
        public int? Page
        {
            get { return _Page; }
            set { _Page = value; MarkColumnModified("Page"); }
        }

        private int? _PageSize;
        [Column("PageSize")]
        public int? PageSize
        {
            get { return _PageSize; }
            set { _PageSize = value; MarkColumnModified("PageSize"); }
        }
    }
}
