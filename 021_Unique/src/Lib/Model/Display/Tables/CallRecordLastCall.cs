/*
 * Maps a CallRecordLastCall row of just two columns, a Directory_Number string and a nullable
 * Last_Call time, so a row may name a number with no recorded time. Each setter stores its value
 * and passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallRecordLastCall")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallRecordLastCall : CairsDBRecord<CallRecordLastCall>
    {
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private System.DateTime? _Last_Call;
        [Column("Last_Call")]
        public System.DateTime? Last_Call
        {
            get { return _Last_Call; }
            set { _Last_Call = value; MarkColumnModified("Last_Call"); }
        }
    }
}
