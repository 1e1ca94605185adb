/*
 * Maps one row of the AcctBalanceAndPendingPayment view, which carries an account's balance,
 * charges, payments and pending-payment figures, onto a DTO, and declares a Query type bound to
 * it. Unlike the DTOs that have a GUID column, it implements only IDTOBase. Rows are identified
 * through BillingAccountGUID and BilledHistoryGUID.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctBalanceAndPendingPayment
{
    /// <summary>
    /// ExplicitColumns means each new column needs both Column attributes, or NPoco and the
    /// reflection layer will disagree about which columns exist.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber), Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]public string AccountNumber {get; set;}
		/// <summary>
		/// BillingAccountGUID and BilledHistoryGUID are plain Guid, so they can never be null on an
		/// instance.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID), Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]public Guid BillingAccountGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBilledHistoryGUID), Unique.Lib.NPoco.Column(SchemaDef.FdBilledHistoryGUID)]public Guid BilledHistoryGUID {get; set;}
		/// <summary>
		/// DueDate is a non-nullable DateTime, while every amount below is nullable.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDueDate), Unique.Lib.NPoco.Column(SchemaDef.FdDueDate)]public DateTime DueDate {get; set;}
		/// <summary>
		/// The amounts are decimal?, so a missing figure stays null instead of becoming zero; C#
		/// arithmetic on decimal? gives null when either operand is null, e.g. 100m + null is null,
		/// so totals need explicit handling.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStatementBalance), Unique.Lib.NPoco.Column(SchemaDef.FdStatementBalance)]public decimal? StatementBalance {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPreviousBalance), Unique.Lib.NPoco.Column(SchemaDef.FdPreviousBalance)]public decimal? PreviousBalance {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalPendingPaymentAmount), Unique.Lib.NPoco.Column(SchemaDef.FdTotalPendingPaymentAmount)]public decimal? TotalPendingPaymentAmount {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalCharges), Unique.Lib.NPoco.Column(SchemaDef.FdTotalCharges)]public decimal? TotalCharges {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalPayment), Unique.Lib.NPoco.Column(SchemaDef.FdTotalPayment)]public decimal? TotalPayment {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalAdjustmentCharge), Unique.Lib.NPoco.Column(SchemaDef.FdTotalAdjustmentCharge)]public decimal? TotalAdjustmentCharge {get; set;}
		/// <summary>
		/// LastBillSent is bool?, giving three states: true, false and null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastBillSent), Unique.Lib.NPoco.Column(SchemaDef.FdLastBillSent)]public bool? LastBillSent {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAmountPastDue), Unique.Lib.NPoco.Column(SchemaDef.FdAmountPastDue)]public decimal? AmountPastDue {get; set;}
		/// <summary>
		/// The value is read straight from the view's column; nothing in this class derives it from
		/// the other amounts.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBalanceAfterPendingPayments), Unique.Lib.NPoco.Column(SchemaDef.FdBalanceAfterPendingPayments)]public decimal? BalanceAfterPendingPayments {get; set;}


        public DTOBasic Copy()
        {
            // A shallow clone that is still independent, since every member is a struct, a
            // nullable struct or a string.
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Exists only to close CommonQuery over this DTO type.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
