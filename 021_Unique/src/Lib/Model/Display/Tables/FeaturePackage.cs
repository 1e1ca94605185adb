using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FeaturePackages")]
    [ExplicitColumns]
    [DisplayModel]
    public class FeaturePackage : CairsDBRecord<FeaturePackage>
    {
        private string _Feature_Package;
        [Column("Feature_Package")]
        public string Feature_Package
        {
            get { return _Feature_Package; }
            set { _Feature_Package = value; MarkColumnModified("Feature_Package"); }
        }
    }
}
