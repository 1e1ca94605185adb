/*
 * Maps a CustomReportTemplateColumn row: a generated key, the template key it belongs to, a
 * position and a width. Each setter reports its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomReportTemplateColumn")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomReportTemplateColumn : CairsDBRecord<CustomReportTemplateColumn>
    {
        public CustomReportTemplateColumn()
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

        private System.Guid _CustomReportTemplateGUID;
        [Column("CustomReportTemplateGUID")]
        public System.Guid CustomReportTemplateGUID
        {
            get { return _CustomReportTemplateGUID; }
            set { _CustomReportTemplateGUID = value; MarkColumnModified("CustomReportTemplateGUID"); }
        }

        /// <summary>
        /// A short, so the index ranges from -32768 to 32767. Nothing here prevents two columns of
        /// one template from sharing an index.
        /// </summary>
        private short _Column_Index;
        [Column("Column_Index")]
        public short Column_Index
        {
            get { return _Column_Index; }
            set { _Column_Index = value; MarkColumnModified("Column_Index"); }
        }

        /// <summary>
        /// The width is an int with no unit or range check in this class.
        /// </summary>
        private int _Column_Width;
        [Column("Column_Width")]
        public int Column_Width
        {
            get { return _Column_Width; }
            set { _Column_Width = value; MarkColumnModified("Column_Width"); }
        }
    }
}
