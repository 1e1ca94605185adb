/*
 * Maps SwitchSyncRequestAssoc rows, each pairing one SwitchSyncRequest GUID with one
 * SystemDataChange GUID, so a request can be tied to several changes through several rows. Setters
 * report each change through MarkColumnModified, and the constructor creates the row's own GUID
 * key. Nothing here stops two rows from carrying the same pair.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncRequestAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncRequestAssoc : CairsDBRecord<SwitchSyncRequestAssoc>
    {
        public SwitchSyncRequestAssoc()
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

        private System.Guid _SwitchSyncRequestGUID;
        [Column("SwitchSyncRequestGUID")]
        public System.Guid SwitchSyncRequestGUID
        {
            get { return _SwitchSyncRequestGUID; }
            set { _SwitchSyncRequestGUID = value; MarkColumnModified("SwitchSyncRequestGUID"); }
        }

        /// <summary>
        /// Both links are non-nullable, so every association row stores two GUIDs.
        /// </summary>
        private System.Guid _SystemDataChangeGUID;
        [Column("SystemDataChangeGUID")]
        public System.Guid SystemDataChangeGUID
        {
            get { return _SystemDataChangeGUID; }
            set { _SystemDataChangeGUID = value; MarkColumnModified("SystemDataChangeGUID"); }
        }
    }
}
