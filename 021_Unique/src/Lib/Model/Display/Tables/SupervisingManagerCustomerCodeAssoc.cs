/*
 * Represents one row of SupervisingManagerCustomerCodeAssoc, a link record that pairs one
 * supervising manager key with one customer code key under its own GUID primary key. Each setter
 * stores the value and then reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SupervisingManagerCustomerCodeAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SupervisingManagerCustomerCodeAssoc : CairsDBRecord<SupervisingManagerCustomerCodeAssoc>
    {
        /// <summary>
        /// A new link gets a fresh key at once, since AutoIncrement is off. SupervisingManagerGUID
        /// and CustomerCodeGUID stay at their default until the caller assigns them.
        /// </summary>
        public SupervisingManagerCustomerCodeAssoc()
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

        private System.Guid _SupervisingManagerGUID;
        [Column("SupervisingManagerGUID")]
        public System.Guid SupervisingManagerGUID
        {
            get { return _SupervisingManagerGUID; }
            set { _SupervisingManagerGUID = value; MarkColumnModified("SupervisingManagerGUID"); }
        }

        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }
    }
}
