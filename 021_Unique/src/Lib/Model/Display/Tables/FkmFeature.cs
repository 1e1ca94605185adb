/*
 * Maps an FkmFeatures row that holds FkmGUID and ButtonNumber together with feature GUIDs, feature
 * and manufacturer names, switch type, category, and activator, indicator and group values. It
 * declares no primary key and no constructor, so every Guid starts as Guid.Empty and every string
 * as null. Several names drop the underscore used in FeatureKeyMapFeatIndex, for example
 * ButtonNumber against Button_Number and GroupNumber against Group_Number, so code that moves
 * values between the two classes must pair them explicitly.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FkmFeatures")]
    [ExplicitColumns]
    [DisplayModel]
    public class FkmFeature : CairsDBRecord<FkmFeature>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _FkmGUID;
        [Column("FkmGUID")]
        public System.Guid FkmGUID
        {
            get { return _FkmGUID; }
            set { _FkmGUID = value; MarkColumnModified("FkmGUID"); }
        }

        /// <summary>
        /// ButtonNumber is a non-nullable short in the range -32768 to 32767, and it starts at 0.
        /// </summary>
        private short _ButtonNumber;
        [Column("ButtonNumber")]
        public short ButtonNumber
        {
            get { return _ButtonNumber; }
            set { _ButtonNumber = value; MarkColumnModified("ButtonNumber"); }
        }

        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        /// <summary>
        /// FeatureCodeFeatureGUID and FeatureKeyMapFeatureGUID are separate columns, and neither is
        /// derived from the other in this class.
        /// </summary>
        private System.Guid _FeatureCodeFeatureGUID;
        [Column("FeatureCodeFeatureGUID")]
        public System.Guid FeatureCodeFeatureGUID
        {
            get { return _FeatureCodeFeatureGUID; }
            set { _FeatureCodeFeatureGUID = value; MarkColumnModified("FeatureCodeFeatureGUID"); }
        }

        private string _Feature_Name;
        [Column("Feature_Name")]
        public string Feature_Name
        {
            get { return _Feature_Name; }
            set { _Feature_Name = value; MarkColumnModified("Feature_Name"); }
        }

        private System.Guid _FeatureKeyMapFeatureGUID;
        [Column("FeatureKeyMapFeatureGUID")]
        public System.Guid FeatureKeyMapFeatureGUID
        {
            get { return _FeatureKeyMapFeatureGUID; }
            set { _FeatureKeyMapFeatureGUID = value; MarkColumnModified("FeatureKeyMapFeatureGUID"); }
        }

        private string _Manufacturer_Feature_Name;
        [Column("Manufacturer_Feature_Name")]
        public string Manufacturer_Feature_Name
        {
            get { return _Manufacturer_Feature_Name; }
            set { _Manufacturer_Feature_Name = value; MarkColumnModified("Manufacturer_Feature_Name"); }
        }

        private bool? _Activator;
        [Column("Activator")]
        public bool? Activator
        {
            get { return _Activator; }
            set { _Activator = value; MarkColumnModified("Activator"); }
        }

        private bool? _Indicator;
        [Column("Indicator")]
        public bool? Indicator
        {
            get { return _Indicator; }
            set { _Indicator = value; MarkColumnModified("Indicator"); }
        }

        /// <summary>
        /// GroupNumber is the only nullable byte here. Switch_Type and Category cannot be null and
        /// start at 0.
        /// </summary>
        private byte? _GroupNumber;
        [Column("GroupNumber")]
        public byte? GroupNumber
        {
            get { return _GroupNumber; }
            set { _GroupNumber = value; MarkColumnModified("GroupNumber"); }
        }

        private byte _Category;
        [Column("Category")]
        public byte Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }
    }
}
