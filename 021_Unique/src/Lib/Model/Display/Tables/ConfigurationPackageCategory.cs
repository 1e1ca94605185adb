/*
 * Maps a ConfigurationPackageCategory row: a constructor-assigned GUID key, the category text and
 * an optional sort position, with each setter reporting its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfigurationPackageCategory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageCategory : CairsDBRecord<ConfigurationPackageCategory>
    {
        public ConfigurationPackageCategory()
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

        private string _Configuration_Package_Category;
        [Column("Configuration_Package_Category")]
        public string Configuration_Package_Category
        {
            get { return _Configuration_Package_Category; }
            set { _Configuration_Package_Category = value; MarkColumnModified("Configuration_Package_Category"); }
        }

        /// <summary>
        /// Nullable int, so a category with no sort position holds null rather than 0, and null and
        /// 0 remain distinct values.
        /// </summary>
        private int? _Sort_Order;
        [Column("Sort_Order")]
        public int? Sort_Order
        {
            get { return _Sort_Order; }
            set { _Sort_Order = value; MarkColumnModified("Sort_Order"); }
        }
    }
}
