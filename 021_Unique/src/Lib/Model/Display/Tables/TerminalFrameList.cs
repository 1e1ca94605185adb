/*
 * Maps rows of TerminalFrameList: the TerminalFrame columns plus BuildingGUID, all non-nullable
 * Guids or strings. Each setter stores its value and reports the column name to
 * MarkColumnModified. No primary key is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TerminalFrameList")]
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalFrameList : CairsDBRecord<TerminalFrameList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Frame_Name;
        [Column("Frame_Name")]
        public string Frame_Name
        {
            get { return _Frame_Name; }
            set { _Frame_Name = value; MarkColumnModified("Frame_Name"); }
        }

        /// <summary>
        /// BuildingGUID is non-nullable here but Guid? in TerminalFrameUsage, so copying from that
        /// class needs a null check or .Value.
        /// </summary>
        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }
    }
}
