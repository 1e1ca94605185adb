/*
 * Holds one row of BilledAssnBillingAccountDrop for NPoco, with three mapped columns and no
 * declared primary key or constructor. Each setter passes its own column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssnBillingAccountDrop")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssnBillingAccountDrop : CairsDBRecord<BilledAssnBillingAccountDrop>
    {
        /// <summary>
        /// No constructor sets either Guid property, so both read as Guid.Empty on a new instance
        /// until they are loaded or assigned.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Account_Number reads null on a new instance until a value is loaded or set.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }
    }
}
