/*
 * Maps a CallUpdateLog row holding its own GUID key and a TransactionGUID, and is the only class
 * here that declares a primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallUpdateLog")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CallUpdateLog : CairsDBRecord<CallUpdateLog>
    {
        /// <summary>
        /// With AutoIncrement = false the key is not generated on insert, so the constructor
        /// creates a fresh Guid through the setter, which also calls MarkColumnModified for GUID;
        /// any later assignment replaces it.
        /// </summary>
        public CallUpdateLog()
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

        private System.Guid _TransactionGUID;
        [Column("TransactionGUID")]
        public System.Guid TransactionGUID
        {
            get { return _TransactionGUID; }
            set { _TransactionGUID = value; MarkColumnModified("TransactionGUID"); }
        }
    }
}
