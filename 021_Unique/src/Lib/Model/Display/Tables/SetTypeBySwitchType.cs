/*
 * Maps a SetTypeBySwitchType row, keyed by its own GUID, that ties a set type to a switch type
 * code. The row also holds protocol and version strings and optional expansion module details. The
 * constructor creates the key, and each setter records its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeBySwitchType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeBySwitchType : CairsDBRecord<SetTypeBySwitchType>
    {
        /// <summary>
        /// Sets GUID through the property, so the new key already counts as modified, and each new
        /// object gets its own random key.
        /// </summary>
        public SetTypeBySwitchType()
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

        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// A byte, which allows 256 possible switch type codes; this class does not define what the
        /// codes mean.
        /// </summary>
        private byte _SwitchType;
        [Column("SwitchType")]
        public byte SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        /// <summary>
        /// Protocol and version are kept as strings, so nothing here parses or compares versions.
        /// </summary>
        private string _Set_Protocol;
        [Column("Set_Protocol")]
        public string Set_Protocol
        {
            get { return _Set_Protocol; }
            set { _Set_Protocol = value; MarkColumnModified("Set_Protocol"); }
        }

        private string _Set_Version;
        [Column("Set_Version")]
        public string Set_Version
        {
            get { return _Set_Version; }
            set { _Set_Version = value; MarkColumnModified("Set_Version"); }
        }

        /// <summary>
        /// The module GUID may be null, while Expansion_Module_Count is a non-nullable int that
        /// defaults to 0. A row can therefore state a count with no module, or a module with a
        /// count of 0.
        /// </summary>
        private System.Guid? _ExpansionModuleGUID;
        [Column("ExpansionModuleGUID")]
        public System.Guid? ExpansionModuleGUID
        {
            get { return _ExpansionModuleGUID; }
            set { _ExpansionModuleGUID = value; MarkColumnModified("ExpansionModuleGUID"); }
        }

        private int _Expansion_Module_Count;
        [Column("Expansion_Module_Count")]
        public int Expansion_Module_Count
        {
            get { return _Expansion_Module_Count; }
            set { _Expansion_Module_Count = value; MarkColumnModified("Expansion_Module_Count"); }
        }
    }
}
