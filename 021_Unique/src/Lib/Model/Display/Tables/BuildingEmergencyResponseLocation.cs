/*
 * Maps a single emergency location record for a building, holding an extension, floor and room,
 * keyed by GUID and linked to a building through BuildingGUID. Unlike the other display records
 * here, it declares GUID as its primary key with AutoIncrement set to false, and its constructor
 * supplies that key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BuildingEmergencyResponseLocation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingEmergencyResponseLocation : CairsDBRecord<BuildingEmergencyResponseLocation>
    {
        /// <summary>
        /// Assigns Guid.NewGuid() through the property setter, so every new instance already has a
        /// distinct key and already has GUID marked as modified before any caller sets anything.
        /// Assigning GUID later replaces the generated value and marks the column again.
        /// </summary>
        public BuildingEmergencyResponseLocation()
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

        private string _Emergency_Location_Extension;
        [Column("Emergency_Location_Extension")]
        public string Emergency_Location_Extension
        {
            get { return _Emergency_Location_Extension; }
            set { _Emergency_Location_Extension = value; MarkColumnModified("Emergency_Location_Extension"); }
        }

        /// <summary>
        /// Plain Guid, so the building link cannot be null on this record.
        /// </summary>
        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Emergency_Location_Floor;
        [Column("Emergency_Location_Floor")]
        public string Emergency_Location_Floor
        {
            get { return _Emergency_Location_Floor; }
            set { _Emergency_Location_Floor = value; MarkColumnModified("Emergency_Location_Floor"); }
        }

        private string _Emergency_Location_Room;
        [Column("Emergency_Location_Room")]
        public string Emergency_Location_Room
        {
            get { return _Emergency_Location_Room; }
            set { _Emergency_Location_Room = value; MarkColumnModified("Emergency_Location_Room"); }
        }
    }
}
