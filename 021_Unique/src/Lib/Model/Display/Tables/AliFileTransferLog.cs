/*
 * Maps one row of the AliFileTransferLog table to an object through the NPoco-style attributes.
 * The row is keyed on Guid, and the key is set in code rather than by the database. Each setter
 * stores its value and then passes the column name to MarkColumnModified, which is inherited from
 * CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AliFileTransferLog")]
    [PrimaryKey("Guid", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AliFileTransferLog : CairsDBRecord<AliFileTransferLog>
    {
        public AliFileTransferLog()
        {
            // Inside this class the name Guid could mean either the property or the System.Guid
            // type. Under C#'s rule for a member named like its type, Guid.NewGuid() binds to the
            // static method. The call goes through the setter, so the key column is marked from
            // construction onward.
            Guid = Guid.NewGuid();
        }

        private System.Guid _Guid;
        [Column("Guid")]
        public System.Guid Guid
        {
            get { return _Guid; }
            set { _Guid = value; MarkColumnModified("Guid"); }
        }

        private System.Guid _AliFileTransferGUID;
        [Column("AliFileTransferGUID")]
        public System.Guid AliFileTransferGUID
        {
            get { return _AliFileTransferGUID; }
            set { _AliFileTransferGUID = value; MarkColumnModified("AliFileTransferGUID"); }
        }

        private System.DateTime _Date_Time;
        [Column("Date_Time")]
        public System.DateTime Date_Time
        {
            get { return _Date_Time; }
            set { _Date_Time = value; MarkColumnModified("Date_Time"); }
        }

        private string _Log_Type;
        [Column("Log_Type")]
        public string Log_Type
        {
            get { return _Log_Type; }
            set { _Log_Type = value; MarkColumnModified("Log_Type"); }
        }

        private string _Messages;
        [Column("Messages")]
        public string Messages
        {
            get { return _Messages; }
            set { _Messages = value; MarkColumnModified("Messages"); }
        }
    }
}
