/*
 * Carries one row of BillingCycleHistoryFailedAccountList, which has the same columns as
 * BillingCycleHistoryFailedAccount plus Account_Number. With no key attribute or constructor,
 * every value comes from the caller or the data layer. Each setter stores its field and then names
 * its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCycleHistoryFailedAccountList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCycleHistoryFailedAccountList : CairsDBRecord<BillingCycleHistoryFailedAccountList>
    {
        private System.Guid _BillingCycleHistoryGUID;
        [Column("BillingCycleHistoryGUID")]
        public System.Guid BillingCycleHistoryGUID
        {
            get { return _BillingCycleHistoryGUID; }
            set { _BillingCycleHistoryGUID = value; MarkColumnModified("BillingCycleHistoryGUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Account_Number is the only member that BillingCycleHistoryFailedAccount lacks. It is a
        /// free string with no format check here.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private string _Error_Message;
        [Column("Error_Message")]
        public string Error_Message
        {
            get { return _Error_Message; }
            set { _Error_Message = value; MarkColumnModified("Error_Message"); }
        }

        /// <summary>
        /// Error_Message and Technical_Details are separate nullable strings, so either one may be
        /// set without the other.
        /// </summary>
        private string _Technical_Details;
        [Column("Technical_Details")]
        public string Technical_Details
        {
            get { return _Technical_Details; }
            set { _Technical_Details = value; MarkColumnModified("Technical_Details"); }
        }
    }
}
