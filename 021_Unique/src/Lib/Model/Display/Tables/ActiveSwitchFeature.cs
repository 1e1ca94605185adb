/*
 * Maps each row of the ActiveSwitchFeatures source to a GUID and a feature name. The table name is
 * plural while the class name is singular, and each setter stores its field and then marks its
 * column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ActiveSwitchFeatures")]
    [ExplicitColumns]
    [DisplayModel]
    public class ActiveSwitchFeature : CairsDBRecord<ActiveSwitchFeature>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Feature_Name;
        [Column("Feature_Name")]
        public string Feature_Name
        {
            get { return _Feature_Name; }
            set { _Feature_Name = value; MarkColumnModified("Feature_Name"); }
        }
    }
}
