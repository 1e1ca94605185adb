/*
 * Maps one CALTETIXConfigFileDataEntry row, keyed by GUID with AutoIncrement off.
 * CALTETIXConfigFileGUID holds a GUID of the same type as CALTETIXConfigFile's key, and Position
 * is an int column, but no code here sorts entries or checks that link. Setters store the field
 * and then call MarkColumnModified with the column name. No constructor runs, so both GUIDs start
 * as Guid.Empty.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXConfigFileDataEntry")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXConfigFileDataEntry : CairsDBRecord<CALTETIXConfigFileDataEntry>
    {
        /// <summary>
        /// Position is a plain int with no range check, so duplicates, gaps or negative values are
        /// not prevented by this class.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        /// <summary>
        /// Key_Type, like the two nullable byte columns below, only holds 0 to 255; an int assigned
        /// with an explicit cast wraps in an unchecked context.
        /// </summary>
        private byte _Key_Type;
        [Column("Key_Type")]
        public byte Key_Type
        {
            get { return _Key_Type; }
            set { _Key_Type = value; MarkColumnModified("Key_Type"); }
        }

        /// <summary>
        /// Element, Attribute and the value and data-source strings below are null on a new
        /// instance and accept any value, including empty.
        /// </summary>
        private string _Element;
        [Column("Element")]
        public string Element
        {
            get { return _Element; }
            set { _Element = value; MarkColumnModified("Element"); }
        }

        private string _Attribute;
        [Column("Attribute")]
        public string Attribute
        {
            get { return _Attribute; }
            set { _Attribute = value; MarkColumnModified("Attribute"); }
        }

        private string _Value_Text;
        [Column("Value_Text")]
        public string Value_Text
        {
            get { return _Value_Text; }
            set { _Value_Text = value; MarkColumnModified("Value_Text"); }
        }

        private string _Comparison_No_Match_Value_Text;
        [Column("Comparison_No_Match_Value_Text")]
        public string Comparison_No_Match_Value_Text
        {
            get { return _Comparison_No_Match_Value_Text; }
            set { _Comparison_No_Match_Value_Text = value; MarkColumnModified("Comparison_No_Match_Value_Text"); }
        }

        private string _Value_Data_Source;
        [Column("Value_Data_Source")]
        public string Value_Data_Source
        {
            get { return _Value_Data_Source; }
            set { _Value_Data_Source = value; MarkColumnModified("Value_Data_Source"); }
        }

        private string _Key_Data_Source;
        [Column("Key_Data_Source")]
        public string Key_Data_Source
        {
            get { return _Key_Data_Source; }
            set { _Key_Data_Source = value; MarkColumnModified("Key_Data_Source"); }
        }

        /// <summary>
        /// Nullable byte: null means the column holds no value, which is different from 0. Check
        /// HasValue before reading Value, which throws InvalidOperationException when null.
        /// </summary>
        private byte? _Comparison_Include_Option;
        [Column("Comparison_Include_Option")]
        public byte? Comparison_Include_Option
        {
            get { return _Comparison_Include_Option; }
            set { _Comparison_Include_Option = value; MarkColumnModified("Comparison_Include_Option"); }
        }

        private string _Comparison_Data_Source;
        [Column("Comparison_Data_Source")]
        public string Comparison_Data_Source
        {
            get { return _Comparison_Data_Source; }
            set { _Comparison_Data_Source = value; MarkColumnModified("Comparison_Data_Source"); }
        }

        private string _Comparison_Value;
        [Column("Comparison_Value")]
        public string Comparison_Value
        {
            get { return _Comparison_Value; }
            set { _Comparison_Value = value; MarkColumnModified("Comparison_Value"); }
        }

        /// <summary>
        /// Same null rule as Comparison_Include_Option above.
        /// </summary>
        private byte? _Comparison_Search_Type;
        [Column("Comparison_Search_Type")]
        public byte? Comparison_Search_Type
        {
            get { return _Comparison_Search_Type; }
            set { _Comparison_Search_Type = value; MarkColumnModified("Comparison_Search_Type"); }
        }

        /// <summary>
        /// This flag and the sync flag below read false on a new instance.
        /// </summary>
        private bool _Group_with_Next_Entry;
        [Column("Group_with_Next_Entry")]
        public bool Group_with_Next_Entry
        {
            get { return _Group_with_Next_Entry; }
            set { _Group_with_Next_Entry = value; MarkColumnModified("Group_with_Next_Entry"); }
        }

        private bool _Sync_from_File_to_cairs_system;
        [Column("Sync_from_File_to_cairs_system")]
        public bool Sync_from_File_to_cairs_system
        {
            get { return _Sync_from_File_to_cairs_system; }
            set { _Sync_from_File_to_cairs_system = value; MarkColumnModified("Sync_from_File_to_cairs_system"); }
        }
    

        /// <summary>
        /// No constructor assigns this key, so code creating an entry must give it one, for example
        /// with Guid.NewGuid() as BusinessHour's constructor does.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, so every entry holds some GUID here, Guid.Empty if it was never set.
        /// </summary>
        private System.Guid _CALTETIXConfigFileGUID;
        [Column("CALTETIXConfigFileGUID")]
        public System.Guid CALTETIXConfigFileGUID
        {
            get { return _CALTETIXConfigFileGUID; }
            set { _CALTETIXConfigFileGUID = value; MarkColumnModified("CALTETIXConfigFileGUID"); }
        }
}
}
