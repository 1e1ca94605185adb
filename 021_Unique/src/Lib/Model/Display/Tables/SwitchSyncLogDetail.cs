/*
 * Maps rows of the SwitchSyncLogDetails table, each holding a Guid link value, a message time and
 * a text. The class declares no PrimaryKey attribute and no constructor, so the caller or the
 * mapper must assign every value, the link included.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncLogDetails")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncLogDetail : CairsDBRecord<SwitchSyncLogDetail>
    {
        /// <summary>
        /// Has the same Guid type as SwitchSyncLog.GUID, so values of the two can be compared
        /// directly.
        /// </summary>
        private System.Guid _SwitchSyncLogGUID;
        [Column("SwitchSyncLogGUID")]
        public System.Guid SwitchSyncLogGUID
        {
            get { return _SwitchSyncLogGUID; }
            set { _SwitchSyncLogGUID = value; MarkColumnModified("SwitchSyncLogGUID"); }
        }

        private System.DateTime _Time_of_Message;
        [Column("Time_of_Message")]
        public System.DateTime Time_of_Message
        {
            get { return _Time_of_Message; }
            set { _Time_of_Message = value; MarkColumnModified("Time_of_Message"); }
        }

        private string _Details;
        [Column("Details")]
        public string Details
        {
            get { return _Details; }
            set { _Details = value; MarkColumnModified("Details"); }
        }
    }
}
