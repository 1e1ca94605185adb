/*
 * Maps rows of IntercomGroupMember, which ties a set button to an intercom group through
 * IntercomGroupGUID and SetButtonGUID and stores the member's intercom address. A new instance
 * gets its own GUID key in the constructor, and the GUID setter marks the key column the same way
 * every other setter marks its column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("IntercomGroupMember")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class IntercomGroupMember : CairsDBRecord<IntercomGroupMember>
    {
        public IntercomGroupMember()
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

        private System.Guid _IntercomGroupGUID;
        [Column("IntercomGroupGUID")]
        public System.Guid IntercomGroupGUID
        {
            get { return _IntercomGroupGUID; }
            set { _IntercomGroupGUID = value; MarkColumnModified("IntercomGroupGUID"); }
        }

        /// <summary>
        /// Both link columns are non-nullable Guids, so neither link can be null on a member row;
        /// both start at the default Guid.
        /// </summary>
        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        private string _Intercom_Address;
        [Column("Intercom_Address")]
        public string Intercom_Address
        {
            get { return _Intercom_Address; }
            set { _Intercom_Address = value; MarkColumnModified("Intercom_Address"); }
        }
    }
}
