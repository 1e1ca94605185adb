/*
 * Maps rows of the AccountOverdueBalance view to DTOBasic, whose eleven properties combine account
 * details, a due date, four balance figures, a billed-history link and a days-past-due count. Here
 * the column names appear only in the Column attribute pairs, so each name is typed twice per
 * property and both copies must stay equal. Query binds CommonQuery to this row type.
 */
namespace Unique.DTO.View.AccountOverdueBalance
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    [Serializable]
    [TableOrView("AccountOverdueBalance")]
    [TableName("AccountOverdueBalance"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public DateTime? DueDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public byte AccountType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public byte Status { get; set; }

        /// <summary>
        /// The four amounts are decimal?, so null stays distinct from 0; + or - on them yields null
        /// if either side is null, e.g. 100m + null gives null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Statement_Balance")]
        [Unique.Lib.NPoco.Column("Statement_Balance")]
        public decimal? StatementBalance { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Pending_Payment_Amount")]
        [Unique.Lib.NPoco.Column("Total_Pending_Payment_Amount")]
        public decimal? TotalPendingPaymentAmount { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Amount_Past_Due")]
        [Unique.Lib.NPoco.Column("Amount_Past_Due")]
        public decimal? AmountPastDue { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Balance_After_Pending_Payments")]
        [Unique.Lib.NPoco.Column("Balance_After_Pending_Payments")]
        public decimal? BalanceAfterPendingPayments { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public Guid? BilledHistoryGUID { get; set; }

        /// <summary>
        /// long? like the column of the same name in AccountDaysPastDue, so values pass between the
        /// two without a cast.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Days_Past_Due")]
        [Unique.Lib.NPoco.Column("Days_Past_Due")]
        public long? DaysPastDue { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
