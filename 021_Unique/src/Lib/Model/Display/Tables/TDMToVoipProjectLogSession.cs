/*
 * Maps the TDMToVoipProjectLogSession table, keyed on GUID, to a project Guid, a date and two
 * optional totals. The constructor assigns a fresh Guid key via the property, marking it modified.
 * Every setter stores its value and then calls MarkColumnModified with its Column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipProjectLogSession")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipProjectLogSession : CairsDBRecord<TDMToVoipProjectLogSession>
    {
        public TDMToVoipProjectLogSession()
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

        private System.Guid _ProjectGuid;
        [Column("ProjectGuid")]
        public System.Guid ProjectGuid
        {
            get { return _ProjectGuid; }
            set { _ProjectGuid = value; MarkColumnModified("ProjectGuid"); }
        }

        private System.DateTime _Session_Date;
        /// <summary>
        /// Session_Date is a non-nullable DateTime, so it reads DateTime.MinValue until it is set
        /// or loaded.
        /// </summary>
        [Column("Session_Date")]
        public System.DateTime Session_Date
        {
            get { return _Session_Date; }
            set { _Session_Date = value; MarkColumnModified("Session_Date"); }
        }

        private int? _Affected_Items_Count;
        /// <summary>
        /// The nullable count and duration can be null, for instance before they are filled in, so
        /// readers must test HasValue before using them.
        /// </summary>
        [Column("Affected_Items_Count")]
        public int? Affected_Items_Count
        {
            get { return _Affected_Items_Count; }
            set { _Affected_Items_Count = value; MarkColumnModified("Affected_Items_Count"); }
        }

        private double? _Session_Duration_in_Seconds;
        [Column("Session_Duration_in_Seconds")]
        public double? Session_Duration_in_Seconds
        {
            get { return _Session_Duration_in_Seconds; }
            set { _Session_Duration_in_Seconds = value; MarkColumnModified("Session_Duration_in_Seconds"); }
        }
    }
}
