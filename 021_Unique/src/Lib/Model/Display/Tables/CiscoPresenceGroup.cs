/*
 * Maps a CiscoPresenceGroup row: a constructor-generated GUID key, a required SwitchGUID and the
 * Presence_Group name as unchecked text.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoPresenceGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoPresenceGroup : CairsDBRecord<CiscoPresenceGroup>
    {
        public CiscoPresenceGroup()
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
        /// Non-nullable, so this column always holds a value, but it stays unmarked on a new
        /// instance until the caller sets it.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Presence_Group;
        [Column("Presence_Group")]
        public string Presence_Group
        {
            // Accepts null as well as empty or repeated names; nothing here enforces uniqueness.
            get { return _Presence_Group; }
            set { _Presence_Group = value; MarkColumnModified("Presence_Group"); }
        }
    }
}
