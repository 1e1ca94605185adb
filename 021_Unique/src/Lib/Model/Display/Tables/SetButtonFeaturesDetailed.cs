/*
 * Maps rows of SetButtonFeaturesDetailed, which carries the SetButtonFeature columns
 * (SetButtonFeaturesGUID, SetButtonGUID, SwitchFeatureGUID, Switch_Feature_Text,
 * SwitchFeatureCodeGUID) alongside feature name strings, Switch_Type, Category and add and delete
 * feature code strings. Unlike the keyed classes, it declares no PrimaryKey attribute and no
 * constructor, so GUID is never generated here and keeps its default until assigned. Every setter
 * follows the same store-then-MarkColumnModified pattern.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetButtonFeaturesDetailed")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetButtonFeaturesDetailed : CairsDBRecord<SetButtonFeaturesDetailed>
    {
        /// <summary>
        /// GUID is a column separate from SetButtonFeaturesGUID; with no PrimaryKey attribute on
        /// the class, neither one is declared to NPoco as the key.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SetButtonFeaturesGUID;
        [Column("SetButtonFeaturesGUID")]
        public System.Guid SetButtonFeaturesGUID
        {
            get { return _SetButtonFeaturesGUID; }
            set { _SetButtonFeaturesGUID = value; MarkColumnModified("SetButtonFeaturesGUID"); }
        }

        private System.Guid _SwitchFeatureGUID;
        [Column("SwitchFeatureGUID")]
        public System.Guid SwitchFeatureGUID
        {
            get { return _SwitchFeatureGUID; }
            set { _SwitchFeatureGUID = value; MarkColumnModified("SwitchFeatureGUID"); }
        }

        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        private string _Feature_Name;
        [Column("Feature_Name")]
        public string Feature_Name
        {
            get { return _Feature_Name; }
            set { _Feature_Name = value; MarkColumnModified("Feature_Name"); }
        }

        private string _Manufacturer_Feature_Name;
        [Column("Manufacturer_Feature_Name")]
        public string Manufacturer_Feature_Name
        {
            get { return _Manufacturer_Feature_Name; }
            set { _Manufacturer_Feature_Name = value; MarkColumnModified("Manufacturer_Feature_Name"); }
        }

        private string _Switch_Feature_Text;
        [Column("Switch_Feature_Text")]
        public string Switch_Feature_Text
        {
            get { return _Switch_Feature_Text; }
            set { _Switch_Feature_Text = value; MarkColumnModified("Switch_Feature_Text"); }
        }

        /// <summary>
        /// Switch_Type and Category are single bytes, so each holds 0 through 255; the numbers are
        /// stored as given, with no mapping to named values in this class.
        /// </summary>
        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        private byte _Category;
        [Column("Category")]
        public byte Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        /// <summary>
        /// Add_Feature_Code and Delete_Feature_Code are independent strings; setting one neither
        /// fills nor clears the other.
        /// </summary>
        private string _Add_Feature_Code;
        [Column("Add_Feature_Code")]
        public string Add_Feature_Code
        {
            get { return _Add_Feature_Code; }
            set { _Add_Feature_Code = value; MarkColumnModified("Add_Feature_Code"); }
        }

        private string _Delete_Feature_Code;
        [Column("Delete_Feature_Code")]
        public string Delete_Feature_Code
        {
            get { return _Delete_Feature_Code; }
            set { _Delete_Feature_Code = value; MarkColumnModified("Delete_Feature_Code"); }
        }

        /// <summary>
        /// Nullable here as in SetButtonFeature, so the two classes agree when the code GUID has no
        /// value.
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
