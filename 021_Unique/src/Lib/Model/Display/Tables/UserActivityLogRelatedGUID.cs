/*
 * Maps the User_Activity_Log_RelatedGUID table, which links pairs of GUIDs under a two-column
 * primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("User_Activity_Log_RelatedGUID")]
    [PrimaryKey("LogGUID,RelatedGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogRelatedGUID : CairsDBRecord<UserActivityLogRelatedGUID>
    {
        private System.Guid _LogGUID;
        [Column("LogGUID")]
        public System.Guid LogGUID
        {
            get { return _LogGUID; }
            set { _LogGUID = value; MarkColumnModified("LogGUID"); }
        }

        private System.Guid _RelatedGUID;
        [Column("RelatedGUID")]
        public System.Guid RelatedGUID
        {
            get { return _RelatedGUID; }
            set { _RelatedGUID = value; MarkColumnModified("RelatedGUID"); }
        }
    }
}
