/*
 * Maps one row of ConnectivityTerminalList, which links a CrossConnectGUID and a Position to site,
 * building and terminal GUIDs. Every setter stores its value and then passes the Column name to
 * MarkColumnModified. No constructor or PrimaryKey attribute is declared, and all the GUIDs are
 * non-nullable, so each one reads as Guid.Empty until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectivityTerminalList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityTerminalList : CairsDBRecord<ConnectivityTerminalList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CrossConnectGUID;
        [Column("CrossConnectGUID")]
        public System.Guid CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        /// <summary>
        /// Non-nullable short, the same type as Position in ConnectivityPathList and CrossTerminal,
        /// so it defaults to 0 and fits -32768..32767.
        /// </summary>
        private short _Position;
        [Column("Position")]
        public short Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        /// <summary>
        /// The site, building and terminal GUIDs are all required values: none is nullable, so a
        /// NULL from the source cannot be stored in them.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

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
