/*
 * Maps a TerminalFrame row with GUID, TerminalGUID and Frame_Name, each setter reporting its
 * column to MarkColumnModified. No primary key or constructor is declared, so GUID starts as
 * Guid.Empty.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TerminalFrame")]
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalFrame : CairsDBRecord<TerminalFrame>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// TerminalGUID cannot hold null; an unset value reads Guid.Empty.
        /// </summary>
        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private string _Frame_Name;
        [Column("Frame_Name")]
        public string Frame_Name
        {
            get { return _Frame_Name; }
            set { _Frame_Name = value; MarkColumnModified("Frame_Name"); }
        }
    }
}
