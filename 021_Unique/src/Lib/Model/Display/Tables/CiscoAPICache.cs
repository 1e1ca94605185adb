/*
 * Holds one CiscoAPICache row: a JSON payload kept as a string alongside two timestamps. NPoco
 * maps only the properties marked with Column, because the class uses ExplicitColumns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoAPICache")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoAPICache : CairsDBRecord<CiscoAPICache>
    {
        /// <summary>
        /// Gives each new instance a fresh key through the GUID setter, so the key is already
        /// marked modified before any other property is set. AutoIncrement = false means the
        /// database does not generate it.
        /// </summary>
        public CiscoAPICache()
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

        private System.DateTime _Last_Sync_Time;
        [Column("Last_Sync_Time")]
        public System.DateTime Last_Sync_Time
        {
            get { return _Last_Sync_Time; }
            set { _Last_Sync_Time = value; MarkColumnModified("Last_Sync_Time"); }
        }

        /// <summary>
        /// Stored as raw text; nothing in this class parses or checks the JSON.
        /// </summary>
        private string _JSONObjectData;
        [Column("JSONObjectData")]
        public string JSONObjectData
        {
            get { return _JSONObjectData; }
            set { _JSONObjectData = value; MarkColumnModified("JSONObjectData"); }
        }

        private System.DateTime _Last_Compare_Time;
        [Column("Last_Compare_Time")]
        public System.DateTime Last_Compare_Time
        {
            get { return _Last_Compare_Time; }
            set { _Last_Compare_Time = value; MarkColumnModified("Last_Compare_Time"); }
        }
    }
}
