/*
 * Holds one row of ConnectivityConnectionPickList. It gathers a GUID, Connection_Name and
 * Connection_Type with the SiteGUID and Site, the BuildingGUID and Building_Name, the TerminalGUID
 * and Terminal_Name, and a ConnectionPathGUID. It declares no key and no constructor. Each setter
 * stores the value and then passes the column name to MarkColumnModified, so the base record is
 * told of every assignment.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Its fields overlap ConnectivityBuildingPickList: this class adds Connection_Name,
    /// Connection_Type and BuildingGUID and leaves out Room and Floor.
    /// </summary>
    [Serializable]
    [TableName("ConnectivityConnectionPickList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityConnectionPickList : CairsDBRecord<ConnectivityConnectionPickList>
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

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        /// <summary>
        /// Connection_Type is held as a string, the same type as the key column of ConnectionType.
        /// </summary>
        private string _Connection_Type;
        [Column("Connection_Type")]
        public string Connection_Type
        {
            get { return _Connection_Type; }
            set { _Connection_Type = value; MarkColumnModified("Connection_Type"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// BuildingGUID, like every GUID in this class, is non-nullable, so an unset value is the
        /// default Guid rather than null.
        /// </summary>
        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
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
    }
}
