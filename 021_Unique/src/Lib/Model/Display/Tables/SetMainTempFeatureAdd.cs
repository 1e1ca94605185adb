/*
 * Maps a SetMainTempFeatureAdds row that pairs a SetMainGUID with a SwitchFeatureCodeGUID. Each
 * setter stores the value and reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table is the plural SetMainTempFeatureAdds while the class name is singular; NPoco uses
    /// the TableName attribute, so the two needn't match.
    /// </summary>
    [Serializable]
    [TableName("SetMainTempFeatureAdds")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetMainTempFeatureAdd : CairsDBRecord<SetMainTempFeatureAdd>
    {
        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private System.Guid _SwitchFeatureCodeGUID;
        [Column("SwitchFeatureCodeGUID")]
        public System.Guid SwitchFeatureCodeGUID
        {
            get { return _SwitchFeatureCodeGUID; }
            set { _SwitchFeatureCodeGUID = value; MarkColumnModified("SwitchFeatureCodeGUID"); }
        }
    }
}
