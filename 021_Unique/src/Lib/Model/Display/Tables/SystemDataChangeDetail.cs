/*
 * Maps a SystemDataChangeDetail row to an object, and each [Column] setter stores its value and
 * then flags its column with MarkColumnModified. The row keeps a field's name and caption together
 * with its new value and its value before the update, each in a display form and a raw string
 * form. It also holds optional old and new Guid values.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemDataChangeDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemDataChangeDetail : CairsDBRecord<SystemDataChangeDetail>
    {
        /// <summary>
        /// A new GUID key is generated for each instance because the key is declared with
        /// AutoIncrement = false.
        /// </summary>
        public SystemDataChangeDetail()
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
        /// This is a required Guid whose name matches the SystemDataChange class, but no foreign
        /// key or link to that class is declared here.
        /// </summary>
        private System.Guid _SystemDataChangeGUID;
        [Column("SystemDataChangeGUID")]
        public System.Guid SystemDataChangeGUID
        {
            get { return _SystemDataChangeGUID; }
            set { _SystemDataChangeGUID = value; MarkColumnModified("SystemDataChangeGUID"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        private string _Caption;
        [Column("Caption")]
        public string Caption
        {
            get { return _Caption; }
            set { _Caption = value; MarkColumnModified("Caption"); }
        }

        /// <summary>
        /// Value and Raw_Value are both plain strings, and nothing here derives one from the other,
        /// so callers set each one separately.
        /// </summary>
        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }

        private string _Raw_Value;
        [Column("Raw_Value")]
        public string Raw_Value
        {
            get { return _Raw_Value; }
            set { _Raw_Value = value; MarkColumnModified("Raw_Value"); }
        }

        /// <summary>
        /// The Original_ pair mirrors Value and Raw_Value for the state before the update, and all
        /// four may be null.
        /// </summary>
        private string _Original_Value_Before_Update;
        [Column("Original_Value_Before_Update")]
        public string Original_Value_Before_Update
        {
            get { return _Original_Value_Before_Update; }
            set { _Original_Value_Before_Update = value; MarkColumnModified("Original_Value_Before_Update"); }
        }

        private string _Original_Raw_Value_Before_Update;
        [Column("Original_Raw_Value_Before_Update")]
        public string Original_Raw_Value_Before_Update
        {
            get { return _Original_Raw_Value_Before_Update; }
            set { _Original_Raw_Value_Before_Update = value; MarkColumnModified("Original_Raw_Value_Before_Update"); }
        }

        /// <summary>
        /// OldGUID and NewGUID are Guid?, so either or both may be null independently of the string
        /// values.
        /// </summary>
        private System.Guid? _OldGUID;
        [Column("OldGUID")]
        public System.Guid? OldGUID
        {
            get { return _OldGUID; }
            set { _OldGUID = value; MarkColumnModified("OldGUID"); }
        }

        private System.Guid? _NewGUID;
        [Column("NewGUID")]
        public System.Guid? NewGUID
        {
            get { return _NewGUID; }
            set { _NewGUID = value; MarkColumnModified("NewGUID"); }
        }
    }
}
