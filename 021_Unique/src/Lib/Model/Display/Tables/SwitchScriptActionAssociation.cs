/*
 * Maps a SwitchScriptActionAssociation row pairing a Script_Name with a SwitchActionGUID,
 * alongside a GUID column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No primary key is declared and there is no constructor, so GUID stays Guid.Empty until
    /// assigned.
    /// </summary>
    [Serializable]
    [TableName("SwitchScriptActionAssociation")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptActionAssociation : CairsDBRecord<SwitchScriptActionAssociation>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Script_Name holds the script as text, not as a GUID.
        /// </summary>
        private string _Script_Name;
        [Column("Script_Name")]
        public string Script_Name
        {
            get { return _Script_Name; }
            set { _Script_Name = value; MarkColumnModified("Script_Name"); }
        }

        private System.Guid _SwitchActionGUID;
        [Column("SwitchActionGUID")]
        public System.Guid SwitchActionGUID
        {
            get { return _SwitchActionGUID; }
            set { _SwitchActionGUID = value; MarkColumnModified("SwitchActionGUID"); }
        }
    }
}
