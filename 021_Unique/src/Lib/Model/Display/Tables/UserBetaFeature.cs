/*
 * Maps the UserBetaFeature table: one row per GUID, linking a UserGUID to a FeatureName string.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserBetaFeature")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserBetaFeature : CairsDBRecord<UserBetaFeature>
    {
        /// <summary>
        /// AutoIncrement is false, so the constructor assigns a new GUID through the setter, and
        /// the key exists and is marked modified before the record is saved.
        /// </summary>
        public UserBetaFeature()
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
        /// FeatureName is free text; nothing here limits it to a known set of names.
        /// </summary>
        private string _FeatureName;
        [Column("FeatureName")]
        public string FeatureName
        {
            get { return _FeatureName; }
            set { _FeatureName = value; MarkColumnModified("FeatureName"); }
        }
    }
}
