/*
 * Maps a TCOCustomerCodeAssoc row that links a TCO GUID to a customer code GUID under its own
 * generated GUID key. Because that pair is not the key, nothing in this class stops the same pair
 * from being stored twice.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TCOCustomerCodeAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TCOCustomerCodeAssoc : CairsDBRecord<TCOCustomerCodeAssoc>
    {
        public TCOCustomerCodeAssoc()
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
        /// This is non-nullable, so an unset link is Guid.Empty.
        /// </summary>
        private System.Guid _TCOGUID;
        [Column("TCOGUID")]
        public System.Guid TCOGUID
        {
            get { return _TCOGUID; }
            set { _TCOGUID = value; MarkColumnModified("TCOGUID"); }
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
