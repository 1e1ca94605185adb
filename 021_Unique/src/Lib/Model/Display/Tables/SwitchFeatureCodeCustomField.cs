/*
 * Maps a SwitchFeatureCodeCustomField row: a named decision field attached to a code through
 * CodeGUID, with help text, a pick-from-list flag, a value type and a sort order. The key is
 * CodeGUID plus Decision_Field_Name, so each CodeGUID can have a given field name only once. GUID
 * is a separate, non-key column that nothing here generates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeatureCodeCustomField")]
    [PrimaryKey("CodeGUID,Decision_Field_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeatureCodeCustomField : CairsDBRecord<SwitchFeatureCodeCustomField>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CodeGUID;
        [Column("CodeGUID")]
        public System.Guid CodeGUID
        {
            get { return _CodeGUID; }
            set { _CodeGUID = value; MarkColumnModified("CodeGUID"); }
        }

        private string _Decision_Field_Name;
        [Column("Decision_Field_Name")]
        public string Decision_Field_Name
        {
            get { return _Decision_Field_Name; }
            set { _Decision_Field_Name = value; MarkColumnModified("Decision_Field_Name"); }
        }

        private string _Field_Help;
        [Column("Field_Help")]
        public string Field_Help
        {
            get { return _Field_Help; }
            set { _Field_Help = value; MarkColumnModified("Field_Help"); }
        }

        /// <summary>
        /// Always_Pick_From_List is non-nullable and defaults to false on a new instance.
        /// </summary>
        private bool _Always_Pick_From_List;
        [Column("Always_Pick_From_List")]
        public bool Always_Pick_From_List
        {
            get { return _Always_Pick_From_List; }
            set { _Always_Pick_From_List = value; MarkColumnModified("Always_Pick_From_List"); }
        }

        /// <summary>
        /// Decision_Value_Type is a nullable raw byte, and its values are not given meaning here.
        /// </summary>
        private byte? _Decision_Value_Type;
        [Column("Decision_Value_Type")]
        public byte? Decision_Value_Type
        {
            get { return _Decision_Value_Type; }
            set { _Decision_Value_Type = value; MarkColumnModified("Decision_Value_Type"); }
        }

        /// <summary>
        /// Preferred_Sort_Order is nullable, so a field may have no preferred position.
        /// </summary>
        private int? _Preferred_Sort_Order;
        [Column("Preferred_Sort_Order")]
        public int? Preferred_Sort_Order
        {
            get { return _Preferred_Sort_Order; }
            set { _Preferred_Sort_Order = value; MarkColumnModified("Preferred_Sort_Order"); }
        }
    }
}
