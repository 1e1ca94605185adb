/*
 * Maps the OperatorRegion table, and each setter stores its value and reports its column name to
 * MarkColumnModified. The declared key is Region, not GUID, and it is not generated by the
 * database (AutoIncrement = false), so the Region value supplied by the caller identifies the row.
 * No constructor assigns GUID, so it stays Guid.Empty until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OperatorRegion")]
    [PrimaryKey("Region", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OperatorRegion : CairsDBRecord<OperatorRegion>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Region;
        [Column("Region")]
        public string Region
        {
            get { return _Region; }
            set { _Region = value; MarkColumnModified("Region"); }
        }

        private string _Region_Code;
        [Column("Region_Code")]
        public string Region_Code
        {
            get { return _Region_Code; }
            set { _Region_Code = value; MarkColumnModified("Region_Code"); }
        }
    }
}
