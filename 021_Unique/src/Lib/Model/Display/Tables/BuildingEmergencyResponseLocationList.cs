/*
 * Holds one row of BuildingEmergencyResponseLocationList, which pairs an emergency location's
 * extension, floor and room with the site and building names and the SiteGUID. It has no primary
 * key attribute and no constructor, so, unlike in BuildingEmergencyResponseLocation, its GUID is
 * not generated. Each setter stores the value and then marks its column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BuildingEmergencyResponseLocationList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingEmergencyResponseLocationList : CairsDBRecord<BuildingEmergencyResponseLocationList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Emergency_Location_Extension;
        [Column("Emergency_Location_Extension")]
        public string Emergency_Location_Extension
        {
            get { return _Emergency_Location_Extension; }
            set { _Emergency_Location_Extension = value; MarkColumnModified("Emergency_Location_Extension"); }
        }

        /// <summary>
        /// The columns here are named Floor and Room, while BuildingEmergencyResponseLocation uses
        /// Emergency_Location_Floor and Emergency_Location_Room, so copying between the two types
        /// has to map these columns by hand.
        /// </summary>
        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        /// <summary>
        /// This type has no BuildingGUID; it identifies the building only by Building_Name, next to
        /// the row GUID and SiteGUID.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
