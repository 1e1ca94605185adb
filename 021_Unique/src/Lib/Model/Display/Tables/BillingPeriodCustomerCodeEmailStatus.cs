/*
 * Maps rows of BillingPeriodCustomerCodeEmailStatus to records holding a billing period GUID, a
 * customer code and a log message. The class declares no GUID column, primary key or constructor,
 * so a new instance has BillingPeriodGUID equal to Guid.Empty until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodCustomerCodeEmailStatus")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodCustomerCodeEmailStatus : CairsDBRecord<BillingPeriodCustomerCodeEmailStatus>
    {
        private System.Guid _BillingPeriodGUID;
        [Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID
        {
            get { return _BillingPeriodGUID; }
            set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); }
        }

        private string _Customer_Code;
        /// <summary>
        /// Holds the code as text, whereas BillingPeriodEmail links by the nullable
        /// CustomerCodeGUID.
        /// </summary>
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Log_Message;
        [Column("Log_Message")]
        public string Log_Message
        {
            get { return _Log_Message; }
            set { _Log_Message = value; MarkColumnModified("Log_Message"); }
        }
    }
}
