/*
 * Maps a row of the CiscoKeySize table: a GUID key, the owning SwitchGUID and a key-size value
 * kept as a string. Each setter also reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoKeySize")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoKeySize : CairsDBRecord<CiscoKeySize>
    {
        public CiscoKeySize()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Held as text, so no numeric range is enforced here. Any string, including null, is
        /// stored and marked.
        /// </summary>
        private string _Key_Size;
        [Column("Key_Size")]
        public string Key_Size
        {
            get { return _Key_Size; }
            set { _Key_Size = value; MarkColumnModified("Key_Size"); }
        }
    }
}
