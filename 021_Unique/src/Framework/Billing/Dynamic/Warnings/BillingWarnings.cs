using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Model;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;

namespace Unique.Framework.Billing.Dynamic.Warnings
{
    /// <summary>
    /// The checks of a billing run that its detail screen lists (BillingRun.LIST.Warnings): each is
    /// a good line, a bad line naming what is wrong, or a note.
    /// </summary>
    public static class BillingWarnings
    {
        /// <summary>Good when the run has its completion date, bad while it has none.</summary>
        public static GoodBadItemModel LoadWarningVerifyBillCompleted(Unique.DTO.Table.BillingPeriodRun.DTOBasic run)
        {
            if (run.CompletionDate.HasValue)
            {
                return Item(true, "The bill completed on " + run.CompletionDate.Value.ToString("g") + ".", "BillCompleted");
            }
            return Item(false, "The bill has not completed.", "BillCompleted");
        }

        /// <summary>
        /// Bad when an account billed in the run is billed to a funded program association whose
        /// available allotment is below zero (the accounts are named).
        /// </summary>
        public static GoodBadItemModel LoadWarningForAccountsWithNegativeBalance(Guid billingRunGuid)
        {
            List<string> accounts = DatabaseCalls.GenericFetch<string>(NPoco.Sql.Builder.Append(
                "SELECT DISTINCT g.Account_Number FROM BillingPeriodAggregate g JOIN BillingFundedProgramAccountAssoc a ON a.GUID = g.FundedAccountAssocGUID" +
                " WHERE g.BillingRunGUID = @0 AND a.Available_Allotment < 0 ORDER BY g.Account_Number", billingRunGuid), false);
            if (accounts.Count == 0)
            {
                return Item(true, "No account billed in this run has a negative balance.", "NegativeBalance");
            }
            return Item(false, accounts.Count + " account(s) billed in this run have a negative balance: " + string.Join(", ", accounts) + ".", "NegativeBalance");
        }

        /// <summary>
        /// Bad when an invoice of the run is not the total billed against it in the run (the
        /// invoices are named with both amounts); a note when the run has no invoice.
        /// </summary>
        public static GoodBadItemModel LoadWarningForInvoiceTotalsMatch(Guid billingRunGuid)
        {
            List<InvoiceTotal> invoices = DatabaseCalls.GenericFetch<InvoiceTotal>(NPoco.Sql.Builder.Append(
                "SELECT i.Invoice_Number, i.Total_Invoice_Amount, (SELECT SUM(g.Total_Amount) FROM BillingPeriodAggregate g" +
                " WHERE g.BillingRunGUID = i.BillingRunGUID AND g.VendorInvoiceGUID = i.GUID) AS Billed_Amount" +
                " FROM BillingPeriodInvoice i WHERE i.BillingRunGUID = @0 ORDER BY i.Invoice_Number", billingRunGuid), false);
            if (invoices.Count == 0)
            {
                return Item(null, "This run has no invoices.", "InvoiceTotals");
            }
            List<string> mismatches = invoices.Where(i => i.TotalInvoiceAmount != (i.BilledAmount ?? 0m))
                .Select(i => i.InvoiceNumber + " (invoice " + i.TotalInvoiceAmount.ToString("N2") + ", billed " + (i.BilledAmount ?? 0m).ToString("N2") + ")")
                .ToList();
            if (mismatches.Count == 0)
            {
                return Item(true, "The totals of the run's " + invoices.Count + " invoice(s) match the amounts billed.", "InvoiceTotals");
            }
            return Item(false, "Invoice totals do not match the amounts billed: " + string.Join(", ", mismatches) + ".", "InvoiceTotals");
        }

        /// <summary>
        /// Bad when an account billed in the run has no funded program association (the accounts
        /// are named).
        /// </summary>
        public static GoodBadItemModel LoadWarningForAccountsWithoutFundedProgram(Guid billingRunGuid)
        {
            List<string> accounts = DatabaseCalls.GenericFetch<string>(NPoco.Sql.Builder.Append(
                "SELECT DISTINCT g.Account_Number FROM BillingPeriodAggregate g WHERE g.BillingRunGUID = @0" +
                " AND NOT EXISTS (SELECT 1 FROM BillingFundedProgramAccountAssoc a WHERE a.BillingAccountGUID = g.BillingAccountGUID) ORDER BY g.Account_Number", billingRunGuid), false);
            if (accounts.Count == 0)
            {
                return Item(true, "Every account billed in this run has a funded program.", "WithoutFundedProgram");
            }
            return Item(false, accounts.Count + " account(s) billed in this run have no funded program: " + string.Join(", ", accounts) + ".", "WithoutFundedProgram");
        }

        private static GoodBadItemModel Item(bool? isGood, string message, string key)
        {
            return new GoodBadItemModel(isGood, message) { Key = key };
        }

        /// <summary>One invoice of a run with the amount billed against it in the run.</summary>
        public class InvoiceTotal
        {
            [NPoco.Column("Invoice_Number")]
            public string InvoiceNumber { get; set; }

            [NPoco.Column("Total_Invoice_Amount")]
            public decimal TotalInvoiceAmount { get; set; }

            [NPoco.Column("Billed_Amount")]
            public decimal? BilledAmount { get; set; }
        }
    }
}
