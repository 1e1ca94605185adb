/*
 * Maps UserActivityLogFieldDetail rows, keyed by a GUID that the constructor generates because
 * AutoIncrement is false. Each row holds before and after values as text, plus an Old_Object byte
 * array. It also carries several Guid columns, two of them nullable. Setters write the backing
 * field and then pass the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserActivityLogFieldDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogFieldDetail : CairsDBRecord<UserActivityLogFieldDetail>
    {
        /// <summary>
        /// Only the key is created here. UserActivityLogGUID and FieldCustomizationGUID are
        /// non-nullable and stay at their defaults until callers assign them.
        /// </summary>
        public UserActivityLogFieldDetail()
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

        private System.Guid _UserActivityLogGUID;
        [Column("UserActivityLogGUID")]
        public System.Guid UserActivityLogGUID
        {
            get { return _UserActivityLogGUID; }
            set { _UserActivityLogGUID = value; MarkColumnModified("UserActivityLogGUID"); }
        }

        /// <summary>
        /// Both ids are Guid?, so a detail row can be saved with either one absent. Read them
        /// through HasValue before using Value.
        /// </summary>
        private System.Guid? _UserActivityLogPrimaryRecordGUID;
        [Column("UserActivityLogPrimaryRecordGUID")]
        public System.Guid? UserActivityLogPrimaryRecordGUID
        {
            get { return _UserActivityLogPrimaryRecordGUID; }
            set { _UserActivityLogPrimaryRecordGUID = value; MarkColumnModified("UserActivityLogPrimaryRecordGUID"); }
        }

        private System.Guid? _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid? RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        private System.Guid _FieldCustomizationGUID;
        [Column("FieldCustomizationGUID")]
        public System.Guid FieldCustomizationGUID
        {
            get { return _FieldCustomizationGUID; }
            set { _FieldCustomizationGUID = value; MarkColumnModified("FieldCustomizationGUID"); }
        }

        /// <summary>
        /// Old_Value and New_Value are plain strings, stored exactly as given, and either may be
        /// null.
        /// </summary>
        private string _Old_Value;
        [Column("Old_Value")]
        public string Old_Value
        {
            get { return _Old_Value; }
            set { _Old_Value = value; MarkColumnModified("Old_Value"); }
        }

        private string _New_Value;
        [Column("New_Value")]
        public string New_Value
        {
            get { return _New_Value; }
            set { _New_Value = value; MarkColumnModified("New_Value"); }
        }

        /// <summary>
        /// The setter stores the array reference, so later changes to the array's contents change
        /// this object without another MarkColumnModified call. Assign a new array to mark the
        /// column again.
        /// </summary>
        private byte[] _Old_Object;
        [Column("Old_Object")]
        public byte[] Old_Object
        {
            get { return _Old_Object; }
            set { _Old_Object = value; MarkColumnModified("Old_Object"); }
        }
    }
}
