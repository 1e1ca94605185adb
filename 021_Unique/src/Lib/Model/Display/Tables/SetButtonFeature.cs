/*
 * Maps a row of the SetButtonFeatures table (plural, unlike the class name) keyed by
 * SetButtonFeaturesGUID, which the constructor fills with a new GUID through its setter. The row
 * carries SetButtonGUID and SwitchFeatureGUID values, a free-text Switch_Feature_Text and an
 * optional SwitchFeatureCodeGUID, each stored and then reported to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetButtonFeatures")]
    [PrimaryKey("SetButtonFeaturesGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetButtonFeature : CairsDBRecord<SetButtonFeature>
    {
        public SetButtonFeature()
        {
            SetButtonFeaturesGUID = Guid.NewGuid();
        }

        private System.Guid _SetButtonFeaturesGUID;
        [Column("SetButtonFeaturesGUID")]
        public System.Guid SetButtonFeaturesGUID
        {
            get { return _SetButtonFeaturesGUID; }
            set { _SetButtonFeaturesGUID = value; MarkColumnModified("SetButtonFeaturesGUID"); }
        }

        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        private System.Guid _SwitchFeatureGUID;
        [Column("SwitchFeatureGUID")]
        public System.Guid SwitchFeatureGUID
        {
            get { return _SwitchFeatureGUID; }
            set { _SwitchFeatureGUID = value; MarkColumnModified("SwitchFeatureGUID"); }
        }

        private string _Switch_Feature_Text;
        [Column("Switch_Feature_Text")]
        public string Switch_Feature_Text
        {
            get { return _Switch_Feature_Text; }
            set { _Switch_Feature_Text = value; MarkColumnModified("Switch_Feature_Text"); }
        }

        /// <summary>
        /// SwitchFeatureCodeGUID is nullable, so a row can exist without it; assigning null still
        /// calls MarkColumnModified like any other value.
        /// </summary>
        private System.Guid? _SwitchFeatureCodeGUID;
        [Column("SwitchFeatureCodeGUID")]
        public System.Guid? SwitchFeatureCodeGUID
        {
            get { return _SwitchFeatureCodeGUID; }
            set { _SwitchFeatureCodeGUID = value; MarkColumnModified("SwitchFeatureCodeGUID"); }
        }
    }
}
