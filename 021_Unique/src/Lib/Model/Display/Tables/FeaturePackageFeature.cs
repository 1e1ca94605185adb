/*
 * Maps a FeaturePackageFeatures row that holds a FeaturePkgGuid and FeatureCodeGuid pair. The
 * row's own GUID is created in the constructor, and each setter reports its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FeaturePackageFeatures")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FeaturePackageFeature : CairsDBRecord<FeaturePackageFeature>
    {
        public FeaturePackageFeature()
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

        /// <summary>
        /// Both link columns are non-nullable and hold Guid.Empty until they are assigned. Nothing
        /// in this class rejects that value.
        /// </summary>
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
    }
}
