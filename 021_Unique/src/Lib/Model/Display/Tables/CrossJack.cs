/*
 * Maps one row of CrossJack, which gives a cross connect a building and floor, room and jack
 * strings. CrossConnectGUID serves as the primary key and is supplied by the code (AutoIncrement =
 * false), so the constructor creates one and every setter reports its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CrossJack")]
    [PrimaryKey("CrossConnectGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CrossJack : CairsDBRecord<CrossJack>
    {
        /// <summary>
        /// The key here is CrossConnectGUID rather than GUID, and it is assigned through the
        /// setter, so it is reported as modified straight away; a later assignment replaces the
        /// generated value.
        /// </summary>
        public CrossJack()
        {
            CrossConnectGUID = Guid.NewGuid();
        }

        private System.Guid _CrossConnectGUID;
        [Column("CrossConnectGUID")]
        public System.Guid CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Floor, Room and Jack are plain strings that may each be null; none of them is part of
        /// the key.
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

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }
    }
}
