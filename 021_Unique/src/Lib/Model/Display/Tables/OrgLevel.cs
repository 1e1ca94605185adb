/*
 * Maps one row of the OrgLevel table, pairing a level number with its display name under a Guid
 * key that the constructor creates through the GUID setter. Every setter passes its column name to
 * MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrgLevel")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OrgLevel : CairsDBRecord<OrgLevel>
    {
        public OrgLevel()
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
        /// A byte limits level numbers to 0–255, the same range as OrgDatum.Organization_Level.
        /// </summary>
        private byte _LevelNumber;
        [Column("LevelNumber")]
        public byte LevelNumber
        {
            get { return _LevelNumber; }
            set { _LevelNumber = value; MarkColumnModified("LevelNumber"); }
        }

        private string _LevelName;
        [Column("LevelName")]
        public string LevelName
        {
            get { return _LevelName; }
            set { _LevelName = value; MarkColumnModified("LevelName"); }
        }
    }
}
