/*
 * Maps rows of ImportLogDetail, each holding an order number and a link, ImportLogMainGUID, to an
 * ImportLogMain row.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ImportLogDetail")]
    [PrimaryKey("RecordGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ImportLogDetail : CairsDBRecord<ImportLogDetail>
    {
        public ImportLogDetail()
        {
            RecordGUID = Guid.NewGuid();
        }

        private System.Guid _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        private System.Guid _ImportLogMainGUID;
        [Column("ImportLogMainGUID")]
        public System.Guid ImportLogMainGUID
        {
            get { return _ImportLogMainGUID; }
            set { _ImportLogMainGUID = value; MarkColumnModified("ImportLogMainGUID"); }
        }

        /// <summary>
        /// RecordOrder is a plain int that starts at 0, and no code here numbers rows, so each
        /// value comes from the caller.
        /// </summary>
        private int _RecordOrder;
        [Column("RecordOrder")]
        public int RecordOrder
        {
            get { return _RecordOrder; }
            set { _RecordOrder = value; MarkColumnModified("RecordOrder"); }
        }
    }
}
