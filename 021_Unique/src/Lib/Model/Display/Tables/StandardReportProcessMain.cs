/*
 * Maps the StandardReportProcessMain table, linking a report definition GUID and a schedule GUID
 * to a process date and a status byte. The constructor generates the GUID key, with AutoIncrement
 * off. Each setter reports its column name to MarkColumnModified from CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardReportProcessMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardReportProcessMain : CairsDBRecord<StandardReportProcessMain>
    {
        /// <summary>
        /// Sets a random key through the property, so the key column is marked on a new instance.
        /// </summary>
        public StandardReportProcessMain()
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

        private System.Guid _StandardReportMainGUID;
        [Column("StandardReportMainGUID")]
        public System.Guid StandardReportMainGUID
        {
            get { return _StandardReportMainGUID; }
            set { _StandardReportMainGUID = value; MarkColumnModified("StandardReportMainGUID"); }
        }

        private System.Guid _StandardReportScheduleGUID;
        [Column("StandardReportScheduleGUID")]
        public System.Guid StandardReportScheduleGUID
        {
            get { return _StandardReportScheduleGUID; }
            set { _StandardReportScheduleGUID = value; MarkColumnModified("StandardReportScheduleGUID"); }
        }

        /// <summary>
        /// This is a non-nullable DateTime, so an unassigned instance holds DateTime.MinValue
        /// rather than null.
        /// </summary>
        private System.DateTime _Standard_Report_Process_Date;
        [Column("Standard_Report_Process_Date")]
        public System.DateTime Standard_Report_Process_Date
        {
            get { return _Standard_Report_Process_Date; }
            set { _Standard_Report_Process_Date = value; MarkColumnModified("Standard_Report_Process_Date"); }
        }

        /// <summary>
        /// This non-nullable byte is limited to 0 through 255, and a new instance reads 0 until it
        /// is assigned. This class does not define what each value means.
        /// </summary>
        private byte _Standard_Report_Process_Status;
        [Column("Standard_Report_Process_Status")]
        public byte Standard_Report_Process_Status
        {
            get { return _Standard_Report_Process_Status; }
            set { _Standard_Report_Process_Status = value; MarkColumnModified("Standard_Report_Process_Status"); }
        }
    }
}
