/*
 * Extends the number row with what it resolves to: billing account, funded program and
 * mission-funded flag, customer code, organization, site, subscriber, the account's billing dates,
 * the invoice and transaction numbers, and the call type.
 */
using System;
using Unique.CoreBase.DTO;

namespace Unique.Framework.Billing.Dynamic.Execution.ImportCallBase.Underfunded
{
    public interface IListByNumberFullTranslateDTO : IListByNumberDTO
    {
        string AccountNumber { get; set; }
        Guid? BillingAccountGUID { get; set; }
        string FundedProgram { get; set; }
        Guid? FundedProgramGUID { get; set; }
        Guid? FundedAccountAssocGUID { get; set; }
        bool? MissionFunded { get; set; }
        string CustomerCode { get; set; }
        Guid? OrganizationGUID { get; set; }
        string OrganizationName { get; set; }
        string OrganizationPath { get; set; }
        string Site { get; set; }
        Guid? SiteGUID { get; set; }
        Guid? SubscriberGUID { get; set; }
        string SubscriberName { get; set; }
        /// <summary>
        /// Kept separate from the inherited CCBilledAssignment billing dates.
        /// </summary>
        DateTime? CCAccount_BillingStartDate { get; set; }
        DateTime? CCAccount_BillingEndDate { get; set; }
        int? TransactionNumber { get; set; }
        string InvoiceNumber { get; set; }
        string CallType { get; set; }
    }

}
