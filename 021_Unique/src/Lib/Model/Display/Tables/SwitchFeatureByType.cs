/*
 * Maps rows from SwitchFeatureByType, pairing a feature's GUID and name with an optional feature
 * code GUID, switch type, manufacturer name and category. Three of these columns are nullable, so
 * a row can carry a feature that has no code, type or category values. No primary key is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeatureByType")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeatureByType : CairsDBRecord<SwitchFeatureByType>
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

        /// <summary>
        /// FeatureCodeGUID, Switch_Type and Feature_Category are nullable here, unlike the
        /// non-nullable Switch_Type and Feature_Category on SwitchFeatureCode. Callers must check
        /// HasValue before they use them.
        /// </summary>
        private System.Guid? _FeatureCodeGUID;
        [Column("FeatureCodeGUID")]
        public System.Guid? FeatureCodeGUID
        {
            get { return _FeatureCodeGUID; }
            set { _FeatureCodeGUID = value; MarkColumnModified("FeatureCodeGUID"); }
        }

        private byte? _Switch_Type;
        [Column("Switch_Type")]
        public byte? Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        private string _Manufacturer_Feature_Name;
        [Column("Manufacturer_Feature_Name")]
        public string Manufacturer_Feature_Name
        {
            get { return _Manufacturer_Feature_Name; }
            set { _Manufacturer_Feature_Name = value; MarkColumnModified("Manufacturer_Feature_Name"); }
        }

        private byte? _Feature_Category;
        [Column("Feature_Category")]
        public byte? Feature_Category
        {
            get { return _Feature_Category; }
            set { _Feature_Category = value; MarkColumnModified("Feature_Category"); }
        }
    }
}
