/*
 * Maps one row of the DisplayChartsByUser table, linking a user GUID to a chart key and a menu
 * key. The constructor creates the GUID primary key. Each property setter stores its value and
 * then passes the column name to MarkColumnModified, which lets the base class see which columns
 * were touched.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DisplayChartsByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DisplayChartsByUser : CairsDBRecord<DisplayChartsByUser>
    {
        public DisplayChartsByUser()
        {
            // The key is declared with AutoIncrement = false, so the key is made here rather than
            // by the database. Because the value goes through the setter, GUID is already marked
            // modified on every new instance.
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

        private string _ChartKey;
        [Column("ChartKey")]
        public string ChartKey
        {
            get { return _ChartKey; }
            set { _ChartKey = value; MarkColumnModified("ChartKey"); }
        }

        private string _MenuKey;
        [Column("MenuKey")]
        public string MenuKey
        {
            get { return _MenuKey; }
            set { _MenuKey = value; MarkColumnModified("MenuKey"); }
        }
    }
}
