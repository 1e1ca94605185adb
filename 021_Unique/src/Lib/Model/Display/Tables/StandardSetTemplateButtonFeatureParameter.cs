/*
 * Maps the StandardSetTemplateButtonFeatureParameter table, where each row is one setting value
 * for a template button feature. It is keyed to the feature row and to a feature-code custom
 * field. Setters assign the field and then call the inherited MarkColumnModified with the column
 * name. The constructor gives every new object its own GUID key because AutoIncrement is off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardSetTemplateButtonFeatureParameter")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardSetTemplateButtonFeatureParameter : CairsDBRecord<StandardSetTemplateButtonFeatureParameter>
    {
        public StandardSetTemplateButtonFeatureParameter()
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
        /// Both links are non-nullable Guids, so a new parameter reads Guid.Empty for each until
        /// they are assigned.
        /// </summary>
        private System.Guid _StandardSetTemplateButtonFeatureGUID;
        [Column("StandardSetTemplateButtonFeatureGUID")]
        public System.Guid StandardSetTemplateButtonFeatureGUID
        {
            get { return _StandardSetTemplateButtonFeatureGUID; }
            set { _StandardSetTemplateButtonFeatureGUID = value; MarkColumnModified("StandardSetTemplateButtonFeatureGUID"); }
        }

        private System.Guid _SwitchFeatureCodeCustomFieldGUID;
        [Column("SwitchFeatureCodeCustomFieldGUID")]
        public System.Guid SwitchFeatureCodeCustomFieldGUID
        {
            get { return _SwitchFeatureCodeCustomFieldGUID; }
            set { _SwitchFeatureCodeCustomFieldGUID = value; MarkColumnModified("SwitchFeatureCodeCustomFieldGUID"); }
        }

        /// <summary>
        /// The setting value is kept as text, and no conversion or check happens in this class.
        /// </summary>
        private string _Feature_Setting_Value;
        [Column("Feature_Setting_Value")]
        public string Feature_Setting_Value
        {
            get { return _Feature_Setting_Value; }
            set { _Feature_Setting_Value = value; MarkColumnModified("Feature_Setting_Value"); }
        }

        /// <summary>
        /// This column is typed as a nullable Guid and may stay null.
        /// </summary>
        private System.Guid? _Feature_Setting_Position;
        [Column("Feature_Setting_Position")]
        public System.Guid? Feature_Setting_Position
        {
            get { return _Feature_Setting_Position; }
            set { _Feature_Setting_Position = value; MarkColumnModified("Feature_Setting_Position"); }
        }
    }
}
