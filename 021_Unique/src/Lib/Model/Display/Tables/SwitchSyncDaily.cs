/*
 * Maps one row of SwitchSyncDaily, tied to a request through RequestMainGUID and holding a byte
 * DayOption with an optional NumberOfDays count. The constructor generates the GUID key, and each
 * setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncDaily")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncDaily : CairsDBRecord<SwitchSyncDaily>
    {
        public SwitchSyncDaily()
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

        private System.Guid _RequestMainGUID;
        [Column("RequestMainGUID")]
        public System.Guid RequestMainGUID
        {
            get { return _RequestMainGUID; }
            set { _RequestMainGUID = value; MarkColumnModified("RequestMainGUID"); }
        }

        /// <summary>
        /// DayOption starts at 0, and this class does not define what its numbers mean.
        /// </summary>
        private byte _DayOption;
        [Column("DayOption")]
        public byte DayOption
        {
            get { return _DayOption; }
            set { _DayOption = value; MarkColumnModified("DayOption"); }
        }

        /// <summary>
        /// NumberOfDays is nullable, so a row can store no count at all, and no range check is
        /// applied, so zero or negative values pass through.
        /// </summary>
        private int? _NumberOfDays;
        [Column("NumberOfDays")]
        public int? NumberOfDays
        {
            get { return _NumberOfDays; }
            set { _NumberOfDays = value; MarkColumnModified("NumberOfDays"); }
        }
    }
}
