/*
 * Maps one row of ChartGridByUser, holding a ChartGrid string for a UserGUID under its own GUID
 * key. The constructor assigns a fresh GUID through the setter, so a new instance starts with its
 * key set and marked modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ChartGridByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ChartGridByUser : CairsDBRecord<ChartGridByUser>
    {
        public ChartGridByUser()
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

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// ChartGrid is stored as one string exactly as given; the setter neither parses nor checks
        /// it.
        /// </summary>
        private string _ChartGrid;
        [Column("ChartGrid")]
        public string ChartGrid
        {
            get { return _ChartGrid; }
            set { _ChartGrid = value; MarkColumnModified("ChartGrid"); }
        }
    }
}
