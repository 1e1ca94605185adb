/*
 * Holds a GUID plus optional billing start and end dates.
 */
using System;

namespace Unique.DTO
{
    public interface IDTOBillAssignAssoc
    {
        Guid GUID { get; set; }

        DateTime? BillingStartDate { get; set; }

        DateTime? BillingEndDate { get; set; }
    }
}
