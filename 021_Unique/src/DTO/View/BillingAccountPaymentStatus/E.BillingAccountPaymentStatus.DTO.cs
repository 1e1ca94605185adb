using System;
using System.Xml.Serialization;
using Unique.Utilities;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

/// <summary>
///BILLING_SYSTEM.View.BillingAccountPaymentStatus
/// </summary>
namespace Unique.DTO.View.BillingAccountPaymentStatus
{
    /// <summary>
    /// Compile-time constant column names for the BillingAccountPaymentStatus view. SchemaName
    /// below returns the same names at run time, and both must stay equal to the Column attributes
    /// on DTOBasic.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Inlined into callers at compile time, so renaming the view requires rebuilding every
        /// assembly that uses this constant.
        /// </summary>
        public const string TableOrViewName = "BillingAccountPaymentStatus";/* Table/View Name*/

        ///<summary>
        ///<para>Column : GUID</para>
        ///<para>Caption: GUID</para>
        ///<para>DataType: System.Guid, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 当前帐户的全局唯一标识符 (PK)</para>
        ///</summary>
        public const string FdGUID = "GUID";
        ///<summary>
        ///<para>Column : Account_Number</para>
        ///<para>Caption: Account Number</para>
        ///<para>DataType: System.String, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户号码无连字符。</para>
        ///</summary>
        public const string FdAccountNumber = "Account_Number";
        ///<summary>
        ///<para>Column : Account_Type</para>
        ///<para>Caption: Account Type</para>
        ///<para>DataType: System.Byte, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户类型</para>
        ///<para>0=项目	1=用户(手机号)	2=用户(备用段)</para>
        ///</summary>
        public const string FdAccountType = "Account_Type";
        ///<summary>
        ///<para>Column : FundingGUID</para>
        ///<para>Caption: GUID</para>
        ///<para>DataType: System.Guid, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 拨款的全局唯一标识符(PK)</para>
        ///</summary>
        public const string FdFundingGUID = "FundingGUID";
        ///<summary>
        ///<para>Column : Invoice_Number</para>
        ///<para>Caption: Invoice Number</para>
        ///<para>DataType: System.String, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 拨款相关的发票编号。</para>
        ///</summary>
        public const string FdInvoiceNumber = "Invoice_Number";
        ///<summary>
        ///<para>Column : Received_Date</para>
        ///<para>Caption: Received Date</para>
        ///<para>DataType: System.DateTime, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 拨款的资金收讫日期。</para>
        ///</summary>
        public const string FdReceivedDate = "Received_Date";
        ///<summary>
        ///<para>Column : Amount_Due</para>
        ///<para>Caption: Amount Due</para>
        ///<para>DataType: System.Decimal Or System.Decimal, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 需要支付的忍金额</para>
        ///</summary>
        public const string FdAmountDue = "Amount_Due";
        ///<summary>
        ///<para>Column : Amount_Submitted</para>
        ///<para>Caption: Amount Submitted</para>
        ///<para>DataType: System.Decimal Or System.Decimal, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 提交的忍金额</para>
        ///</summary>
        public const string FdAmountSubmitted = "Amount_Submitted";
        ///<summary>
        ///<para>Column : Net_Payment</para>
        ///<para>Caption: Net Payment</para>
        ///<para>DataType: System.Decimal, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账单支付总额。</para>
        ///</summary>
        public const string FdNetPayment = "Net_Payment";
        ///<summary>
        ///<para>Column : Change_Given</para>
        ///<para>Caption: Change Given</para>
        ///<para>DataType: System.Decimal Or System.Decimal, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 支票找零总额</para>
        ///</summary>
        public const string FdChangeGiven = "Change_Given";
        ///<summary>
        ///<para>Column : Check_Number</para>
        ///<para>Caption: Check Number</para>
        ///<para>DataType: System.String, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 支票号码。</para>
        ///</summary>
        public const string FdCheckNumber = "Check_Number";
        ///<summary>
        ///<para>Column : Check_Status</para>
        ///<para>Caption: Check Status</para>
        ///<para>DataType: System.Byte Or System.Byte, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 0=账户已记录此支票。</para>
        ///<para>1=此支票尚未由账户记录。</para>
        ///<para>2=未返回过期支票不可用。</para>
        ///<para>3=此支票被发票取消。</para>
        ///<para>4=支票被取消。</para>
        ///<para>5=此截图类型的支票已被记录</para>
        ///</summary>
        public const string FdCheckStatus = "Check_Status";
    }

    /// <summary>
    /// Each method returns the bare column name or, when includeTableName is true, the name
    /// prefixed with the view name and a dot. No quoting is added.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingAccountPaymentStatus";
        }

        /// <summary>
        ///field name
        ///当前帐户的全局唯一标识符 (PK)
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户号码无连字符。
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string columnName = "Account_Number";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户类型
        ///0=项目	1=用户(手机号)	2=用户(备用段)
        /// </summary>
        public string FnAccountType(bool includeTableName = false)
        {
            // Account_Type and Check_Status are plain bytes. The meanings listed in these comments
            // are not checked anywhere in this file, so an unlisted value maps without error.
            string columnName = "Account_Type";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///拨款的全局唯一标识符(PK)
        /// </summary>
        public string FnFundingGUID(bool includeTableName = false)
        {
            string columnName = "FundingGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///拨款相关的发票编号。
        /// </summary>
        public string FnInvoiceNumber(bool includeTableName = false)
        {
            string columnName = "Invoice_Number";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///拨款的资金收讫日期。
        /// </summary>
        public string FnReceivedDate(bool includeTableName = false)
        {
            string columnName = "Received_Date";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///需要支付的忍金额
        /// </summary>
        public string FnAmountDue(bool includeTableName = false)
        {
            string columnName = "Amount_Due";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///提交的忍金额
        /// </summary>
        public string FnAmountSubmitted(bool includeTableName = false)
        {
            string columnName = "Amount_Submitted";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账单支付总额。
        /// </summary>
        public string FnNetPayment(bool includeTableName = false)
        {
            string columnName = "Net_Payment";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///支票找零总额
        /// </summary>
        public string FnChangeGiven(bool includeTableName = false)
        {
            string columnName = "Change_Given";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///支票号码。
        /// </summary>
        public string FnCheckNumber(bool includeTableName = false)
        {
            string columnName = "Check_Number";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///0=账户已记录此支票。
        ///1=此支票尚未由账户记录。
        ///2=未返回过期支票不可用。
        ///3=此支票被发票取消。
        ///4=支票被取消。
        ///5=此截图类型的支票已被记录
        /// </summary>
        public string FnCheckStatus(bool includeTableName = false)
        {
            // FnCheckStatus(true) gives "BillingAccountPaymentStatus.Check_Status". That only
            // resolves when the query does not alias the view.
            string columnName = "Check_Status";
            if (includeTableName)
            {
                columnName = "BillingAccountPaymentStatus" + "." + columnName;
            }
            return columnName;
        }
    }
    /// <summary>
    /// "BillingAccountPaymentStatus" 表 属性
    /// </summary>
    [Serializable]
    [TableOrView("BillingAccountPaymentStatus")]
    [Unique.Lib.NPoco.TableName("BillingAccountPaymentStatus")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID and FundingGUID are both non-nullable. Every mapped row carries the account and
        /// funding keys, and one account can appear on several rows, one per funding.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public Byte AccountType { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("FundingGUID")]
        [Unique.Lib.NPoco.Column("FundingGUID")]
        public System.Guid FundingGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
        [Unique.Lib.NPoco.Column("Invoice_Number")]
        public string InvoiceNumber { get; set; }
        /// <summary>
        /// ReceivedDate is a non-nullable DateTime, so a mapped row always has a receipt date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Received_Date")]
        [Unique.Lib.NPoco.Column("Received_Date")]
        public DateTime ReceivedDate { get; set; }
        /// <summary>
        /// Amount_Due, Amount_Submitted and Change_Given are nullable, while Net_Payment is not. A
        /// LINQ Sum over a nullable amount skips nulls: rows with Amount_Due 10.00 and null sum to
        /// 10.00, not null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Amount_Due")]
        [Unique.Lib.NPoco.Column("Amount_Due")]
        public Nullable<decimal> AmountDue { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Amount_Submitted")]
        [Unique.Lib.NPoco.Column("Amount_Submitted")]
        public Nullable<decimal> AmountSubmitted { get; set; }
        /// <summary>
        /// Net_Payment is the only amount that is always present, so it is the one totals can use
        /// without null handling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Net_Payment")]
        [Unique.Lib.NPoco.Column("Net_Payment")]
        public decimal NetPayment { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Change_Given")]
        [Unique.Lib.NPoco.Column("Change_Given")]
        public Nullable<decimal> ChangeGiven { get; set; }
        /// <summary>
        /// Check_Number is listed as not nullable, but a string property can still hold null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Check_Number")]
        [Unique.Lib.NPoco.Column("Check_Number")]
        public string CheckNumber { get; set; }
        /// <summary>
        /// A row with no check status comes back as null, not 0. Since 0 has its own listed
        /// meaning, null and 0 must not be merged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Check_Status")]
        [Unique.Lib.NPoco.Column("Check_Status")]
        public Nullable<Byte> CheckStatus { get; set; }

        /// <summary>
        /// Shallow copy is complete here: every property is a value type, a Nullable or an
        /// immutable string.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
	
	/// <summary>
	/// Ties CommonQuery to this view's row type. It adds no state of its own.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
        public Query()
        {
        }
    }
}
