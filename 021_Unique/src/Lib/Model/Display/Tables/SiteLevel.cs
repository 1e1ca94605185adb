/*
 * Maps a SiteLevel row, keyed by a generated GUID, that gives a level number a name. The
 * constructor fills the key, and setters report each column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SiteLevel")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SiteLevel : CairsDBRecord<SiteLevel>
    {
        /// <summary>
        /// Sets a random GUID through the setter, so a new level is keyed and marked modified.
        /// </summary>
        public SiteLevel()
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
        /// A byte, so level numbers run 0 to 255.
        /// </summary>
        private byte _Level_Number;
        [Column("Level_Number")]
        public byte Level_Number
        {
            get { return _Level_Number; }
            set { _Level_Number = value; MarkColumnModified("Level_Number"); }
        }

        private string _Level_Name;
        [Column("Level_Name")]
        public string Level_Name
        {
            get { return _Level_Name; }
            set { _Level_Name = value; MarkColumnModified("Level_Name"); }
        }
    }
}
