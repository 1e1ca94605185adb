/*
 * Maps a link row that ties a COSGUID to a COSFeatureGUID under its own generated key. Each setter
 * reports its column to the CairsDBRecord base through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Unlike SwitchHiPathCOSFeature, this table name has no spaces and matches the class name.
    /// </summary>
    [Serializable]
    [TableName("SwitchHiPathCOSFeatureAssociation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHiPathCOSFeatureAssociation : CairsDBRecord<SwitchHiPathCOSFeatureAssociation>
    {
        public SwitchHiPathCOSFeatureAssociation()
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

        private System.Guid _COSGUID;
        /// <summary>
        /// Both link columns are non-nullable Guid, so neither can be null in this object.
        /// </summary>
        [Column("COSGUID")]
        public System.Guid COSGUID
        {
            get { return _COSGUID; }
            set { _COSGUID = value; MarkColumnModified("COSGUID"); }
        }

        private System.Guid _COSFeatureGUID;
        [Column("COSFeatureGUID")]
        public System.Guid COSFeatureGUID
        {
            get { return _COSFeatureGUID; }
            set { _COSFeatureGUID = value; MarkColumnModified("COSFeatureGUID"); }
        }
    }
}
