/*
 * Maps the StandardSetTemplateButtonFeature table, where each row is a switch feature code applied
 * within a template. Each row must name its template and feature code, may name a specific button,
 * and carries the feature text and an optional position. Setters store the value and then report
 * their column name to the inherited MarkColumnModified. The constructor assigns a new GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardSetTemplateButtonFeature")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardSetTemplateButtonFeature : CairsDBRecord<StandardSetTemplateButtonFeature>
    {
        public StandardSetTemplateButtonFeature()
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

        private System.Guid _StandardSetTemplateGUID;
        [Column("StandardSetTemplateGUID")]
        public System.Guid StandardSetTemplateGUID
        {
            get { return _StandardSetTemplateGUID; }
            set { _StandardSetTemplateGUID = value; MarkColumnModified("StandardSetTemplateGUID"); }
        }

        /// <summary>
        /// The button link is nullable, so a feature row can be saved with no button, while the
        /// template GUID above is a plain Guid that reads Guid.Empty when unset.
        /// </summary>
        private System.Guid? _StandardSetTemplateButtonGUID;
        [Column("StandardSetTemplateButtonGUID")]
        public System.Guid? StandardSetTemplateButtonGUID
        {
            get { return _StandardSetTemplateButtonGUID; }
            set { _StandardSetTemplateButtonGUID = value; MarkColumnModified("StandardSetTemplateButtonGUID"); }
        }

        private System.Guid _SwitchFeatureCodeGUID;
        [Column("SwitchFeatureCodeGUID")]
        public System.Guid SwitchFeatureCodeGUID
        {
            get { return _SwitchFeatureCodeGUID; }
            set { _SwitchFeatureCodeGUID = value; MarkColumnModified("SwitchFeatureCodeGUID"); }
        }

        /// <summary>
        /// The feature text is stored as given next to the feature code GUID, and this class does
        /// not derive one from the other.
        /// </summary>
        private string _Switch_Feature_Text;
        [Column("Switch_Feature_Text")]
        public string Switch_Feature_Text
        {
            get { return _Switch_Feature_Text; }
            set { _Switch_Feature_Text = value; MarkColumnModified("Switch_Feature_Text"); }
        }

        /// <summary>
        /// The position is nullable, so a missing position is null rather than 0.
        /// </summary>
        private int? _Feature_Position;
        [Column("Feature_Position")]
        public int? Feature_Position
        {
            get { return _Feature_Position; }
            set { _Feature_Position = value; MarkColumnModified("Feature_Position"); }
        }
    }
}
