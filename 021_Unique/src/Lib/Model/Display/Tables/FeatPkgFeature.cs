/*
 * Maps a row of the FeatPkgFeatures table, whose name differs from the class name, tying a
 * FeaturePkgGuid to a FeatureCodeGuid with Category and SwitchType bytes. There is no primary key
 * and no constructor, so every Guid keeps its default until assigned. Each setter reports its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The TableName attribute, not the class name, supplies the plural table name.
    /// </summary>
    [Serializable]
    [TableName("FeatPkgFeatures")]
    [ExplicitColumns]
    [DisplayModel]
    public class FeatPkgFeature : CairsDBRecord<FeatPkgFeature>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _FeaturePkgGuid;
        [Column("FeaturePkgGuid")]
        public System.Guid FeaturePkgGuid
        {
            get { return _FeaturePkgGuid; }
            set { _FeaturePkgGuid = value; MarkColumnModified("FeaturePkgGuid"); }
        }

        private System.Guid _FeatureCodeGuid;
        [Column("FeatureCodeGuid")]
        public System.Guid FeatureCodeGuid
        {
            get { return _FeatureCodeGuid; }
            set { _FeatureCodeGuid = value; MarkColumnModified("FeatureCodeGuid"); }
        }

        /// <summary>
        /// Category and SwitchType are required bytes holding 0 to 255, and the class gives no
        /// meaning to the values.
        /// </summary>
        private byte _Category;
        [Column("Category")]
        public byte Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        private byte _SwitchType;
        [Column("SwitchType")]
        public byte SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }
    }
}
