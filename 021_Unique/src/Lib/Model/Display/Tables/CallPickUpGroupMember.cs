/*
 * Maps a CallPickUpGroupMember row linking a call pickup group GUID to a set button GUID with a
 * CPU_Options string, keyed by a GUID the constructor generates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallPickUpGroupMember")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickUpGroupMember : CairsDBRecord<CallPickUpGroupMember>
    {
        public CallPickUpGroupMember()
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
        /// Both link GUIDs are non-nullable, so a member created without assigning them carries
        /// Guid.Empty for each, and their setters call MarkColumnModified only when they are
        /// actually assigned.
        /// </summary>
        private System.Guid _CallPickUpGroupGUID;
        [Column("CallPickUpGroupGUID")]
        public System.Guid CallPickUpGroupGUID
        {
            get { return _CallPickUpGroupGUID; }
            set { _CallPickUpGroupGUID = value; MarkColumnModified("CallPickUpGroupGUID"); }
        }

        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        /// <summary>
        /// CPU_Options is stored as given; this class does not parse it.
        /// </summary>
        private string _CPU_Options;
        [Column("CPU_Options")]
        public string CPU_Options
        {
            get { return _CPU_Options; }
            set { _CPU_Options = value; MarkColumnModified("CPU_Options"); }
        }
    }
}
