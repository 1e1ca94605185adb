/*
 * Represents one SetTemplateBtnFeatureDecision row: a named decision field and its selected value,
 * both text, tied to a SetTemplateBtnFeatureGUID. The constructor generates the GUID primary key
 * on the client side, and each setter marks its column modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTemplateBtnFeatureDecision")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTemplateBtnFeatureDecision : CairsDBRecord<SetTemplateBtnFeatureDecision>
    {
        /// <summary>
        /// The generated GUID is set through the property, so "GUID" is flagged as modified from
        /// construction onward.
        /// </summary>
        public SetTemplateBtnFeatureDecision()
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

        private System.Guid _SetTemplateBtnFeatureGUID;
        [Column("SetTemplateBtnFeatureGUID")]
        public System.Guid SetTemplateBtnFeatureGUID
        {
            get { return _SetTemplateBtnFeatureGUID; }
            set { _SetTemplateBtnFeatureGUID = value; MarkColumnModified("SetTemplateBtnFeatureGUID"); }
        }

        /// <summary>
        /// DecisionFieldName and DecisionValueSelected are unconstrained strings, and no check ties
        /// the value to the field name.
        /// </summary>
        private string _DecisionFieldName;
        [Column("DecisionFieldName")]
        public string DecisionFieldName
        {
            get { return _DecisionFieldName; }
            set { _DecisionFieldName = value; MarkColumnModified("DecisionFieldName"); }
        }

        private string _DecisionValueSelected;
        [Column("DecisionValueSelected")]
        public string DecisionValueSelected
        {
            get { return _DecisionValueSelected; }
            set { _DecisionValueSelected = value; MarkColumnModified("DecisionValueSelected"); }
        }
    }
}
