/*
 * Adds optional organization, subscriber, customer code and account GUIDs and billing dates to the
 * site-level contract.
 */
using System;
namespace Unique.DTO
{
    public interface IDTOBulkImportBillable : IDTOBulkImportSite
    {
        Guid? OrganizationGUID { get; set; }

        Guid? SubscriberGUID { get; set; }

        Guid? CustomerCodeGUID { get; set; }

        Guid? AccountGUID { get; set; }

        DateTime? BillingStartDate { get; set; }

        DateTime? BillingEndDate { get; set; }
    }
}
