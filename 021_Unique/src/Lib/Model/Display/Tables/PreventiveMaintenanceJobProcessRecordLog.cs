/*
 * Maps one row of the PreventiveMaintenanceJobProcessRecordLog table, and each setter stores its
 * value, then passes the column name to MarkColumnModified. The constructor assigns a new Guid key
 * through the setter because the primary key is not auto-incremented. A row carries two parent
 * keys, PreventiveMaintenanceJobMainGUID and PreventiveMaintenanceJobProcessMainGUID, plus the key
 * and the name or number of a created record. Nothing in the class checks that these keys agree
 * with one another.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobProcessRecordLog")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobProcessRecordLog : CairsDBRecord<PreventiveMaintenanceJobProcessRecordLog>
    {
        public PreventiveMaintenanceJobProcessRecordLog()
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

        private System.Guid _PreventiveMaintenanceJobMainGUID;
        [Column("PreventiveMaintenanceJobMainGUID")]
        public System.Guid PreventiveMaintenanceJobMainGUID
        {
            get { return _PreventiveMaintenanceJobMainGUID; }
            set { _PreventiveMaintenanceJobMainGUID = value; MarkColumnModified("PreventiveMaintenanceJobMainGUID"); }
        }

        private System.Guid _PreventiveMaintenanceJobProcessMainGUID;
        [Column("PreventiveMaintenanceJobProcessMainGUID")]
        public System.Guid PreventiveMaintenanceJobProcessMainGUID
        {
            get { return _PreventiveMaintenanceJobProcessMainGUID; }
            set { _PreventiveMaintenanceJobProcessMainGUID = value; MarkColumnModified("PreventiveMaintenanceJobProcessMainGUID"); }
        }

        private System.Guid _CreatedRecordGUID;
        [Column("CreatedRecordGUID")]
        public System.Guid CreatedRecordGUID
        {
            get { return _CreatedRecordGUID; }
            set { _CreatedRecordGUID = value; MarkColumnModified("CreatedRecordGUID"); }
        }

        /// <summary>
        /// Raw byte code in the range 0 to 255, reading 0 until set. The class does not tie it to
        /// any set of values.
        /// </summary>
        private byte _Record_Type;
        [Column("Record_Type")]
        public byte Record_Type
        {
            get { return _Record_Type; }
            set { _Record_Type = value; MarkColumnModified("Record_Type"); }
        }

        /// <summary>
        /// Held as text, so it can carry a name or a number as entered, and it may be null when
        /// never assigned.
        /// </summary>
        private string _Created_Record_Name_or_Number;
        [Column("Created_Record_Name_or_Number")]
        public string Created_Record_Name_or_Number
        {
            get { return _Created_Record_Name_or_Number; }
            set { _Created_Record_Name_or_Number = value; MarkColumnModified("Created_Record_Name_or_Number"); }
        }

        /// <summary>
        /// Non-nullable; it reads DateTime.MinValue until a caller sets it.
        /// </summary>
        private System.DateTime _Creation_Date_and_Time;
        [Column("Creation_Date_and_Time")]
        public System.DateTime Creation_Date_and_Time
        {
            get { return _Creation_Date_and_Time; }
            set { _Creation_Date_and_Time = value; MarkColumnModified("Creation_Date_and_Time"); }
        }
    }
}
