/*
 * Maps the StandardFeatureParameter table: one value string tied by two required GUIDs to a
 * standard feature and to a switch feature code custom field. The primary key GUID is generated in
 * the constructor, with AutoIncrement off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardFeatureParameter")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardFeatureParameter : CairsDBRecord<StandardFeatureParameter>
    {
        /// <summary>
        /// Sets GUID through the property rather than the field, so MarkColumnModified also sees
        /// the key on a new instance.
        /// </summary>
        public StandardFeatureParameter()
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

        private System.Guid _StandardFeatureGUID;
        [Column("StandardFeatureGUID")]
        public System.Guid StandardFeatureGUID
        {
            get { return _StandardFeatureGUID; }
            set { _StandardFeatureGUID = value; MarkColumnModified("StandardFeatureGUID"); }
        }

        private System.Guid _SwitchFeatureCodeCustomFieldGUID;
        [Column("SwitchFeatureCodeCustomFieldGUID")]
        public System.Guid SwitchFeatureCodeCustomFieldGUID
        {
            get { return _SwitchFeatureCodeCustomFieldGUID; }
            set { _SwitchFeatureCodeCustomFieldGUID = value; MarkColumnModified("SwitchFeatureCodeCustomFieldGUID"); }
        }

        /// <summary>
        /// The setting value is free text, and this class does no parsing or type check on it.
        /// </summary>
        private string _Feature_Setting_Value;
        [Column("Feature_Setting_Value")]
        public string Feature_Setting_Value
        {
            get { return _Feature_Setting_Value; }
            set { _Feature_Setting_Value = value; MarkColumnModified("Feature_Setting_Value"); }
        }
    }
}
