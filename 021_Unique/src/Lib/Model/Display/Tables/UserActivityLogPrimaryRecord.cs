/*
 * Maps the UserActivityLogPrimaryRecord table, keyed by a GUID that the constructor generates,
 * with a LogGUID column and a Name_or_Number text column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserActivityLogPrimaryRecord")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogPrimaryRecord : CairsDBRecord<UserActivityLogPrimaryRecord>
    {
        /// <summary>
        /// AutoIncrement is false, so the database supplies no key; Guid.NewGuid provides one here,
        /// and the setter marks GUID as modified.
        /// </summary>
        public UserActivityLogPrimaryRecord()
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

        private System.Guid _LogGUID;
        [Column("LogGUID")]
        public System.Guid LogGUID
        {
            get { return _LogGUID; }
            set { _LogGUID = value; MarkColumnModified("LogGUID"); }
        }

        /// <summary>
        /// The column is spelled Name_or_Number with a lowercase "or", and the setter's string must
        /// keep that exact spelling.
        /// </summary>
        private string _Name_or_Number;
        [Column("Name_or_Number")]
        public string Name_or_Number
        {
            get { return _Name_or_Number; }
            set { _Name_or_Number = value; MarkColumnModified("Name_or_Number"); }
        }
    }
}
