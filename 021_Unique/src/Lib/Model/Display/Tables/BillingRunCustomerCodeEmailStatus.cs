/*
 * Holds one row of BillingRunCustomerCodeEmailStatus, pairing a billing run GUID and a customer
 * code with a nullable activity date and a log message. Each property setter first stores its
 * value in the backing field. It then calls MarkColumnModified with the same name as its Column
 * attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute is declared here, unlike BillingRunEmail and
    /// BillingRunInsufficientFund, which both name GUID.
    /// </summary>
    [Serializable]
    [TableName("BillingRunCustomerCodeEmailStatus")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunCustomerCodeEmailStatus : CairsDBRecord<BillingRunCustomerCodeEmailStatus>
    {
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        /// <summary>
        /// Nullable, so an instance may hold no activity date at all, and readers must check
        /// HasValue before using Value.
        /// </summary>
        private System.DateTime? _Activity_Date;
        [Column("Activity_Date")]
        public System.DateTime? Activity_Date
        {
            get { return _Activity_Date; }
            set { _Activity_Date = value; MarkColumnModified("Activity_Date"); }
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
