/*
 * Maps rows from SwitchFeaturesByPackageDetailed. Each row combines a package link
 * (FeaturePkgGUID), the feature's own and manufacturer names, the switch type and category, the
 * add and delete codes, and a switch GUID. No primary key is declared, so this type names no key
 * column of its own. Its columns overlap SwitchFeaturesDetailed, which adds Hybrid_Digital and the
 * two sort orders but lacks FeaturePkgGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeaturesByPackageDetailed")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeatureByPackageDetailed : CairsDBRecord<SwitchFeatureByPackageDetailed>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _FeaturePkgGUID;
        [Column("FeaturePkgGUID")]
        public System.Guid FeaturePkgGUID
        {
            get { return _FeaturePkgGUID; }
            set { _FeaturePkgGUID = value; MarkColumnModified("FeaturePkgGUID"); }
        }

        private string _Feature_Name;
        [Column("Feature_Name")]
        public string Feature_Name
        {
            get { return _Feature_Name; }
            set { _Feature_Name = value; MarkColumnModified("Feature_Name"); }
        }

        private System.Guid _FeatureGuid;
        [Column("FeatureGuid")]
        public System.Guid FeatureGuid
        {
            get { return _FeatureGuid; }
            set { _FeatureGuid = value; MarkColumnModified("FeatureGuid"); }
        }

        private string _Manufacturer_Feature_Name;
        [Column("Manufacturer_Feature_Name")]
        public string Manufacturer_Feature_Name
        {
            get { return _Manufacturer_Feature_Name; }
            set { _Manufacturer_Feature_Name = value; MarkColumnModified("Manufacturer_Feature_Name"); }
        }

        /// <summary>
        /// Switch_Type and Category are non-nullable bytes here, whereas SwitchFeatureByType
        /// declares matching values as byte?, so these properties cannot hold null and a new
        /// instance holds 0 in each.
        /// </summary>
        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        private byte _Category;
        [Column("Category")]
        public byte Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        /// <summary>
        /// The add and delete codes are plain strings taken as they come, and nothing here
        /// validates or formats them.
        /// </summary>
        private string _Add_Feature_Code;
        [Column("Add_Feature_Code")]
        public string Add_Feature_Code
        {
            get { return _Add_Feature_Code; }
            set { _Add_Feature_Code = value; MarkColumnModified("Add_Feature_Code"); }
        }

        private string _Delete_Feature_Code;
        [Column("Delete_Feature_Code")]
        public string Delete_Feature_Code
        {
            get { return _Delete_Feature_Code; }
            set { _Delete_Feature_Code = value; MarkColumnModified("Delete_Feature_Code"); }
        }

        /// <summary>
        /// With ExplicitColumns, it is the Column attribute string, not the property name, that
        /// maps this value, so the spelling SwitchGuid must match the view's column.
        /// </summary>
        private System.Guid _SwitchGuid;
        [Column("SwitchGuid")]
        public System.Guid SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }
    }
}
