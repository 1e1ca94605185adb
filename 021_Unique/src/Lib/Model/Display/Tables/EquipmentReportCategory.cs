/*
 * Maps a row of the EquipmentReportCategory table: a GUID key that the constructor sets with
 * Guid.NewGuid() because the key is not auto-incremented, a category name and a byte value. Each
 * setter records its column name through MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentReportCategory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentReportCategory : CairsDBRecord<EquipmentReportCategory>
    {
        public EquipmentReportCategory()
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

        private string _Report_Category;
        [Column("Report_Category")]
        public string Report_Category
        {
            get { return _Report_Category; }
            set { _Report_Category = value; MarkColumnModified("Report_Category"); }
        }

        /// <summary>
        /// Stored as a byte, so values run from 0 to 255; assigning an int needs an explicit cast.
        /// </summary>
        private byte _Included_Data;
        [Column("Included_Data")]
        public byte Included_Data
        {
            get { return _Included_Data; }
            set { _Included_Data = value; MarkColumnModified("Included_Data"); }
        }
    }
}
