/*
 * Maps one row of the ConfiguredSetFeatures table onto a serializable object, with a private
 * backing field and a public property for each column. Every setter stores the value first and
 * then calls the inherited MarkColumnModified with the same column name, spelled as in its Column
 * attribute. No setter checks for null, compares with the old value or validates its input.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfiguredSetFeatures")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetFeature : CairsDBRecord<ConfiguredSetFeature>
    {
        private System.Guid _SwitchFeatureGUID;
        [Column("SwitchFeatureGUID")]
        public System.Guid SwitchFeatureGUID
        {
            get { return _SwitchFeatureGUID; }
            set { _SwitchFeatureGUID = value; MarkColumnModified("SwitchFeatureGUID"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Only SwitchGUID is nullable here, so null stands for an absent switch, while the other
        /// Guid columns read Guid.Empty until they are assigned.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }
    }
}
