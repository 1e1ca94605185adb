/*
 * Maps a DaysOff row with a generated GUID key and one DayOff text column. Setting the key in the
 * constructor marks GUID through its setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DaysOff")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DaysOff : CairsDBRecord<DaysOff>
    {
        public DaysOff()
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
        /// The day is held as free text, and nothing here checks or parses its format.
        /// </summary>
        private string _DayOff;
        [Column("DayOff")]
        public string DayOff
        {
            get { return _DayOff; }
            set { _DayOff = value; MarkColumnModified("DayOff"); }
        }
    }
}
