/*
 * Maps an FkmFeatureManufacturer row: a switch type and category alongside a feature GUID, feature
 * name, manufacturer feature name and the row's own GUID. It has no primary key or constructor,
 * and each setter hands its column name to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FkmFeatureManufacturer")]
    [ExplicitColumns]
    [DisplayModel]
    public class FkmFeatureManufacturer : CairsDBRecord<FkmFeatureManufacturer>
    {
        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        /// <summary>
        /// Feature_GUID and GUID are separate columns. Feature_GUID is written with an underscore,
        /// unlike FeatureGUID in the other feature classes, and the Column text decides which
        /// database column each one binds to.
        /// </summary>
        private System.Guid _Feature_GUID;
        [Column("Feature_GUID")]
        public System.Guid Feature_GUID
        {
            get { return _Feature_GUID; }
            set { _Feature_GUID = value; MarkColumnModified("Feature_GUID"); }
        }

        private string _Feature_Name;
        [Column("Feature_Name")]
        public string Feature_Name
        {
            get { return _Feature_Name; }
            set { _Feature_Name = value; MarkColumnModified("Feature_Name"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Manufacturer_Feature_Name;
        [Column("Manufacturer_Feature_Name")]
        public string Manufacturer_Feature_Name
        {
            get { return _Manufacturer_Feature_Name; }
            set { _Manufacturer_Feature_Name = value; MarkColumnModified("Manufacturer_Feature_Name"); }
        }

        private byte _Category;
        [Column("Category")]
        public byte Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }
    }
}
