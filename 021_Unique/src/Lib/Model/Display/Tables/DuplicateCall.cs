/*
 * Maps rows of DuplicateCall, which carry a top GUID, a current GUID, a project GUID and two
 * flags. Unlike most of the neighbouring record types, it declares no PrimaryKey attribute and has
 * no constructor. Every Guid therefore starts as Guid.Empty, BillProcessed starts false and
 * shouldDelete starts null. Each setter stores its value and reports its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DuplicateCall")]
    [ExplicitColumns]
    [DisplayModel]
    public class DuplicateCall : CairsDBRecord<DuplicateCall>
    {
        private System.Guid _topGUID;
        [Column("topGUID")]
        public System.Guid topGUID
        {
            get { return _topGUID; }
            set { _topGUID = value; MarkColumnModified("topGUID"); }
        }

        private System.Guid _currentGUID;
        [Column("currentGUID")]
        public System.Guid currentGUID
        {
            get { return _currentGUID; }
            set { _currentGUID = value; MarkColumnModified("currentGUID"); }
        }

        private bool _BillProcessed;
        [Column("BillProcessed")]
        public bool BillProcessed
        {
            get { return _BillProcessed; }
            set { _BillProcessed = value; MarkColumnModified("BillProcessed"); }
        }

        private System.Guid _projectGUID;
        [Column("projectGUID")]
        public System.Guid projectGUID
        {
            get { return _projectGUID; }
            set { _projectGUID = value; MarkColumnModified("projectGUID"); }
        }

        /// <summary>
        /// bool? lets shouldDelete stay null, which is a third state separate from false.
        /// </summary>
        private bool? _shouldDelete;
        [Column("shouldDelete")]
        public bool? shouldDelete
        {
            get { return _shouldDelete; }
            set { _shouldDelete = value; MarkColumnModified("shouldDelete"); }
        }
    }
}
