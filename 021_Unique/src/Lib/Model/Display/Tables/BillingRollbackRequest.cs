/*
 * Maps rows of BillingRollbackRequest to objects holding a start and end date, an optional account
 * type, a status byte, an error message and a rollback date. The constructor assigns a new GUID
 * key through its setter. Every setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingRollbackRequest")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRollbackRequest : CairsDBRecord<BillingRollbackRequest>
    {
        public BillingRollbackRequest()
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

        /// <summary>
        /// Start_Date, End_Date and Rollback_Date are all non-nullable, so an unassigned request
        /// holds DateTime.MinValue in each. Nothing checks their order relative to one another.
        /// </summary>
        private System.DateTime _Start_Date;
        [Column("Start_Date")]
        public System.DateTime Start_Date
        {
            get { return _Start_Date; }
            set { _Start_Date = value; MarkColumnModified("Start_Date"); }
        }

        private System.DateTime _End_Date;
        [Column("End_Date")]
        public System.DateTime End_Date
        {
            get { return _End_Date; }
            set { _End_Date = value; MarkColumnModified("End_Date"); }
        }

        /// <summary>
        /// Account_Type is nullable while Status is not, so Status always has a value and starts at
        /// 0. Both setters accept any byte without checking it.
        /// </summary>
        private byte? _Account_Type;
        [Column("Account_Type")]
        public byte? Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// Error_Message is set independently of Status; the class does not require or clear one
        /// when the other changes.
        /// </summary>
        private string _Error_Message;
        [Column("Error_Message")]
        public string Error_Message
        {
            get { return _Error_Message; }
            set { _Error_Message = value; MarkColumnModified("Error_Message"); }
        }

        private System.DateTime _Rollback_Date;
        [Column("Rollback_Date")]
        public System.DateTime Rollback_Date
        {
            get { return _Rollback_Date; }
            set { _Rollback_Date = value; MarkColumnModified("Rollback_Date"); }
        }
    }
}
