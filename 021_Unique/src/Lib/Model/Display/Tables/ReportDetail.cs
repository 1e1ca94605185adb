/*
 * Maps ReportDetail rows, each keyed by a GUID made in the constructor and holding a ReportName,
 * SqlBody and SqlSelect text, and ColumnDefs text. The class only stores these strings; nothing
 * here joins, checks or runs them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ReportDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ReportDetail : CairsDBRecord<ReportDetail>
    {
        public ReportDetail()
        {
            // Uses the setter, so GUID is marked modified from the start. A later assignment
            // replaces this value.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _ReportName;
        [Column("ReportName")]
        public string ReportName
        {
            get { return _ReportName; }
            set { _ReportName = value; MarkColumnModified("ReportName"); }
        }

        /// <summary>
        /// Stored as given. A null or empty value is not rejected here.
        /// </summary>
        private string _SqlBody;
        [Column("SqlBody")]
        public string SqlBody
        {
            get { return _SqlBody; }
            set { _SqlBody = value; MarkColumnModified("SqlBody"); }
        }

        private string _SqlSelect;
        [Column("SqlSelect")]
        public string SqlSelect
        {
            get { return _SqlSelect; }
            set { _SqlSelect = value; MarkColumnModified("SqlSelect"); }
        }

        private string _ColumnDefs;
        [Column("ColumnDefs")]
        public string ColumnDefs
        {
            get { return _ColumnDefs; }
            set { _ColumnDefs = value; MarkColumnModified("ColumnDefs"); }
        }
    }
}
