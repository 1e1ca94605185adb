/*
 * Maps a SetButtonTempFeatureAdds row whose key is the pair SetButtonGUID and
 * SwitchFeatureCodeGUID, both set by the caller since there is no constructor; SetMainGUID is
 * stored but sits outside the key, so two rows with the same button and code share a key even when
 * their SetMainGUID differs.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetButtonTempFeatureAdds")]
    [PrimaryKey("SetButtonGUID,SwitchFeatureCodeGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetButtonTempFeatureAdd : CairsDBRecord<SetButtonTempFeatureAdd>
    {
        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        /// <summary>
        /// Non-nullable here as a key column, while SetButtonFeature holds the same name as a
        /// Guid?, so copying from there needs a value to be present first.
        /// </summary>
        private System.Guid _SwitchFeatureCodeGUID;
        [Column("SwitchFeatureCodeGUID")]
        public System.Guid SwitchFeatureCodeGUID
        {
            get { return _SwitchFeatureCodeGUID; }
            set { _SwitchFeatureCodeGUID = value; MarkColumnModified("SwitchFeatureCodeGUID"); }
        }
    }
}
