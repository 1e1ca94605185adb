/*
 * Maps one row that ties a subscriber, by SubscriberGUID, to a portal menu, by MenuKey, under its
 * own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SPMenuSecurity")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SPMenuSecurity : CairsDBRecord<SPMenuSecurity>
    {
        /// <summary>
        /// Because the key is declared with AutoIncrement = false, each new instance gets a fresh
        /// GUID here; SubscriberGUID and MenuKey are left for the caller to fill.
        /// </summary>
        public SPMenuSecurity()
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

        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _MenuKey;
        [Column("MenuKey")]
        public string MenuKey
        {
            get { return _MenuKey; }
            set { _MenuKey = value; MarkColumnModified("MenuKey"); }
        }
    }
}
