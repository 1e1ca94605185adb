/*
 * Maps one SetTemplateButtonFeature row, linking a feature to a virtual button of a set template,
 * with an optional instance number and activator and indicator flags. Its declared primary key is
 * the composite of FeatureGUID, SetTemplateGUID and SetTypeVirtualButtonGUID. GUID is a separate
 * column with no constructor to fill it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTemplateButtonFeature")]
    [PrimaryKey("FeatureGUID,SetTemplateGUID,SetTypeVirtualButtonGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTemplateButtonFeature : CairsDBRecord<SetTemplateButtonFeature>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SetTemplateGUID;
        [Column("SetTemplateGUID")]
        public System.Guid SetTemplateGUID
        {
            get { return _SetTemplateGUID; }
            set { _SetTemplateGUID = value; MarkColumnModified("SetTemplateGUID"); }
        }

        private System.Guid _SetTypeVirtualButtonGUID;
        [Column("SetTypeVirtualButtonGUID")]
        public System.Guid SetTypeVirtualButtonGUID
        {
            get { return _SetTypeVirtualButtonGUID; }
            set { _SetTypeVirtualButtonGUID = value; MarkColumnModified("SetTypeVirtualButtonGUID"); }
        }

        private System.Guid _FeatureGUID;
        [Column("FeatureGUID")]
        public System.Guid FeatureGUID
        {
            get { return _FeatureGUID; }
            set { _FeatureGUID = value; MarkColumnModified("FeatureGUID"); }
        }

        /// <summary>
        /// Instance_Number is a nullable short, ranging from −32768 to 32767 or null.
        /// </summary>
        private short? _Instance_Number;
        [Column("Instance_Number")]
        public short? Instance_Number
        {
            get { return _Instance_Number; }
            set { _Instance_Number = value; MarkColumnModified("Instance_Number"); }
        }

        /// <summary>
        /// Activator and Indicator are non-nullable bools, so an unset row reads false for both,
        /// and assigning false still marks the column modified.
        /// </summary>
        private bool _Activator;
        [Column("Activator")]
        public bool Activator
        {
            get { return _Activator; }
            set { _Activator = value; MarkColumnModified("Activator"); }
        }

        private bool _Indicator;
        [Column("Indicator")]
        public bool Indicator
        {
            get { return _Indicator; }
            set { _Indicator = value; MarkColumnModified("Indicator"); }
        }
    }
}
