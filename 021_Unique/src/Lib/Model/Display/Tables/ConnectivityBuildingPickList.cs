/*
 * Carries one row of ConnectivityBuildingPickList. It joins a GUID and Building_Name with a
 * SiteGUID and Site, a TerminalGUID and Terminal_Name, a ConnectionPathGUID, and Room and Floor
 * text. Every GUID here is non-nullable, and there is no declared key or constructor. Each setter
 * stores the value and then reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only properties marked with Column are mapped, so any new property
    /// needs its own Column attribute to be read.
    /// </summary>
    [Serializable]
    [TableName("ConnectivityBuildingPickList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityBuildingPickList : CairsDBRecord<ConnectivityBuildingPickList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        /// <summary>
        /// TerminalGUID and ConnectionPathGUID are plain Guids, so a row that lacks them holds the
        /// default value rather than null.
        /// </summary>
        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private string _Terminal_Name;
        [Column("Terminal_Name")]
        public string Terminal_Name
        {
            get { return _Terminal_Name; }
            set { _Terminal_Name = value; MarkColumnModified("Terminal_Name"); }
        }

        private System.Guid _ConnectionPathGUID;
        [Column("ConnectionPathGUID")]
        public System.Guid ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }
    }
}
