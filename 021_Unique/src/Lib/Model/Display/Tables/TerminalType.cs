/*
 * Maps a TerminalType row holding a GUID and a Terminal_Type string, with each setter reporting
 * its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The primary key is the Terminal_Type string, not GUID. With AutoIncrement = false the caller
    /// supplies it, and no constructor fills either value.
    /// </summary>
    [Serializable]
    [TableName("TerminalType")]
    [PrimaryKey("Terminal_Type", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalType : CairsDBRecord<TerminalType>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Terminal_Type;
        [Column("Terminal_Type")]
        public string Terminal_Type
        {
            get { return _Terminal_Type; }
            set { _Terminal_Type = value; MarkColumnModified("Terminal_Type"); }
        }
    }
}
