/*
 * Maps one row of the SwitchSyncRecurrenceMain table to an object whose seven columns are
 * properties, each backed by a private field. Every setter stores the value and then calls
 * MarkColumnModified with the same name its Column attribute uses, so each write through a
 * property is reported to the CairsDBRecord base, column by column. A new instance gets a fresh
 * GUID key when it is constructed.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncRecurrenceMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncRecurrenceMain : CairsDBRecord<SwitchSyncRecurrenceMain>
    {
        public SwitchSyncRecurrenceMain()
        {
            // The key is not generated by the database (AutoIncrement = false), so it is created
            // here; because it goes through the property, GUID is marked modified on every new
            // instance.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _StartTime;
        [Column("StartTime")]
        public string StartTime
        {
            get { return _StartTime; }
            set { _StartTime = value; MarkColumnModified("StartTime"); }
        }

        private string _RecurrencePattern;
        [Column("RecurrencePattern")]
        public string RecurrencePattern
        {
            get { return _RecurrencePattern; }
            set { _RecurrencePattern = value; MarkColumnModified("RecurrencePattern"); }
        }

        /// <summary>
        /// StartTime, StartDate and EndDateValue are plain strings; nothing in this class parses or
        /// validates them as dates or times.
        /// </summary>
        private string _StartDate;
        [Column("StartDate")]
        public string StartDate
        {
            get { return _StartDate; }
            set { _StartDate = value; MarkColumnModified("StartDate"); }
        }

        /// <summary>
        /// EndDateType is a raw byte code that this class does not interpret, and it is stored
        /// apart from the string EndDateValue.
        /// </summary>
        private byte _EndDateType;
        [Column("EndDateType")]
        public byte EndDateType
        {
            get { return _EndDateType; }
            set { _EndDateType = value; MarkColumnModified("EndDateType"); }
        }

        private string _EndDateValue;
        [Column("EndDateValue")]
        public string EndDateValue
        {
            get { return _EndDateValue; }
            set { _EndDateValue = value; MarkColumnModified("EndDateValue"); }
        }

        /// <summary>
        /// SwitchSyncScriptArg has the same SwitchSyncProjectGUID column, so both tables can be
        /// filtered by one project key.
        /// </summary>
        private System.Guid _SwitchSyncProjectGUID;
        [Column("SwitchSyncProjectGUID")]
        public System.Guid SwitchSyncProjectGUID
        {
            get { return _SwitchSyncProjectGUID; }
            set { _SwitchSyncProjectGUID = value; MarkColumnModified("SwitchSyncProjectGUID"); }
        }
    }
}
