/*
 * Maps the User_Activity_Log_ModelState table, keyed by LogGUID, with a byte-array hash and an
 * integer size column. AutoIncrement is false, so the key comes from code, not from the database.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("User_Activity_Log_ModelState")]
    [PrimaryKey("LogGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogModelState : CairsDBRecord<UserActivityLogModelState>
    {
        /// <summary>
        /// The new key goes through the setter, so LogGUID is marked modified before any other
        /// property is set.
        /// </summary>
        public UserActivityLogModelState()
        {
            LogGUID = Guid.NewGuid();
        }

        private System.Guid _LogGUID;
        [Column("LogGUID")]
        public System.Guid LogGUID
        {
            get { return _LogGUID; }
            set { _LogGUID = value; MarkColumnModified("LogGUID"); }
        }

        /// <summary>
        /// The setter keeps the array reference it is given, so changing its bytes in place later
        /// is not reported to MarkColumnModified.
        /// </summary>
        private byte[] _ModelStateHash;
        [Column("ModelStateHash")]
        public byte[] ModelStateHash
        {
            get { return _ModelStateHash; }
            set { _ModelStateHash = value; MarkColumnModified("ModelStateHash"); }
        }

        private int _ModelStateSize;
        [Column("ModelStateSize")]
        public int ModelStateSize
        {
            get { return _ModelStateSize; }
            set { _ModelStateSize = value; MarkColumnModified("ModelStateSize"); }
        }
    }
}
