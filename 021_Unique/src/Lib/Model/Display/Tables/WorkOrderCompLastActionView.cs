/*
 * Maps rows of WorkOrderCompLastActionView onto a record type, one property per column. Every
 * setter stores its value and passes the matching column name to MarkColumnModified, so the base
 * record knows which columns were assigned. Because of ExplicitColumns, only properties that carry
 * a Column attribute are mapped. Nullable members correspond to columns that can hold NULL, and
 * such values read back as null rather than as a default.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderCompLastActionView")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderCompLastActionView : CairsDBRecord<WorkOrderCompLastActionView>
    {
        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        private System.Guid _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        /// <summary>
        /// ComponentType is stored as a raw byte, so values outside 0 to 255 cannot be assigned
        /// without a cast.
        /// </summary>
        private byte _ComponentType;
        [Column("ComponentType")]
        public byte ComponentType
        {
            get { return _ComponentType; }
            set { _ComponentType = value; MarkColumnModified("ComponentType"); }
        }

        private System.DateTime? _Activity_Date;
        [Column("Activity_Date")]
        public System.DateTime? Activity_Date
        {
            get { return _Activity_Date; }
            set { _Activity_Date = value; MarkColumnModified("Activity_Date"); }
        }

        private string _Action_Name;
        [Column("Action_Name")]
        public string Action_Name
        {
            get { return _Action_Name; }
            set { _Action_Name = value; MarkColumnModified("Action_Name"); }
        }

        private string _Action_Key;
        [Column("Action_Key")]
        public string Action_Key
        {
            get { return _Action_Key; }
            set { _Action_Key = value; MarkColumnModified("Action_Key"); }
        }

        /// <summary>
        /// The setter keeps the array reference it is given. Later changes to that same array show
        /// up in this property without the setter running and without the column being marked
        /// modified.
        /// </summary>
        private byte[] _ModelState_Hash;
        [Column("ModelState_Hash")]
        public byte[] ModelState_Hash
        {
            get { return _ModelState_Hash; }
            set { _ModelState_Hash = value; MarkColumnModified("ModelState_Hash"); }
        }

        private int? _ModelState_Size;
        [Column("ModelState_Size")]
        public int? ModelState_Size
        {
            get { return _ModelState_Size; }
            set { _ModelState_Size = value; MarkColumnModified("ModelState_Size"); }
        }

        /// <summary>
        /// GUID is non-nullable and reads as Guid.Empty until set, while AltGUID below is nullable
        /// and can stay null.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _AltGUID;
        [Column("AltGUID")]
        public System.Guid? AltGUID
        {
            get { return _AltGUID; }
            set { _AltGUID = value; MarkColumnModified("AltGUID"); }
        }
    }
}
