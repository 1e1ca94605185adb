/*
 * Maps WorkOrderRelatedRecords rows that tie an order (OrderGUID) to another record (RecordGUID),
 * with an action key, an activity date, a component type and a name or number. The GUID key is not
 * auto-incremented, so the constructor creates one with Guid.NewGuid. Because that assignment goes
 * through the property setter, GUID is reported to MarkColumnModified from construction onward.
 * The other properties follow the same pattern of a backing field plus a setter that marks its
 * column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderRelatedRecords")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderRelatedRecord : CairsDBRecord<WorkOrderRelatedRecord>
    {
        /// <summary>
        /// Two objects built one after the other get different GUIDs, so both can be inserted
        /// without sharing a key even before any other field is set.
        /// </summary>
        public WorkOrderRelatedRecord()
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

        private System.Guid _ActionKeyGUID;
        [Column("ActionKeyGUID")]
        public System.Guid ActionKeyGUID
        {
            get { return _ActionKeyGUID; }
            set { _ActionKeyGUID = value; MarkColumnModified("ActionKeyGUID"); }
        }

        /// <summary>
        /// A non-nullable DateTime, unlike the optional Guid columns below; an object left unset
        /// carries DateTime.MinValue.
        /// </summary>
        private System.DateTime _ActivityDate;
        [Column("ActivityDate")]
        public System.DateTime ActivityDate
        {
            get { return _ActivityDate; }
            set { _ActivityDate = value; MarkColumnModified("ActivityDate"); }
        }

        /// <summary>
        /// A byte, so component types are limited to 0 to 255; this class gives no mapping of
        /// numbers to types.
        /// </summary>
        private byte _ComponentType;
        [Column("ComponentType")]
        public byte ComponentType
        {
            get { return _ComponentType; }
            set { _ComponentType = value; MarkColumnModified("ComponentType"); }
        }

        /// <summary>
        /// BilledAssignmentGUID and AltGUID are nullable, so null marks an absent link, whereas
        /// OrderGUID, RecordGUID and ActionKeyGUID cannot be null.
        /// </summary>
        private System.Guid? _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid? BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid? _AltGUID;
        [Column("AltGUID")]
        public System.Guid? AltGUID
        {
            get { return _AltGUID; }
            set { _AltGUID = value; MarkColumnModified("AltGUID"); }
        }

        private string _Component_Number_or_Name;
        [Column("Component_Number_or_Name")]
        public string Component_Number_or_Name
        {
            get { return _Component_Number_or_Name; }
            set { _Component_Number_or_Name = value; MarkColumnModified("Component_Number_or_Name"); }
        }
    }
}
