/*
 * Maps rows of the SmaSessions table, each linking a session GUID to a switch GUID and a user
 * GUID, with date and start time stored as text. No PrimaryKey attribute and no constructor are
 * present, so every GUID keeps its default until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name is plural while the class name is singular, so queries must use SmaSessions.
    /// </summary>
    [Serializable]
    [TableName("SmaSessions")]
    [ExplicitColumns]
    [DisplayModel]
    public class SmaSession : CairsDBRecord<SmaSession>
    {
        private System.Guid _SessionID;
        [Column("SessionID")]
        public System.Guid SessionID
        {
            get { return _SessionID; }
            set { _SessionID = value; MarkColumnModified("SessionID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Date and StartTime are strings, so no DateTime parsing or time zone handling happens
        /// here, and they hold whatever text is assigned.
        /// </summary>
        private string _Date;
        [Column("Date")]
        public string Date
        {
            get { return _Date; }
            set { _Date = value; MarkColumnModified("Date"); }
        }

        private string _StartTime;
        [Column("StartTime")]
        public string StartTime
        {
            get { return _StartTime; }
            set { _StartTime = value; MarkColumnModified("StartTime"); }
        }
    }
}
