using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Assoc = Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc;

namespace Unique.Framework.Billing.Dynamic.WorkOrder
{
    /// <summary>
    /// Keeps an order's customer code in step with the customer-code association of the order's
    /// billed assignment (CustomerCodeBilledAssignmentAssoc). An order's billed assignment has the
    /// order's GUID (see Orders.Data.CreateEntireOrder), and the association covers all of its
    /// charges. Each association is a billing date range: a new one starts today, a replaced one
    /// ends the day before.
    /// </summary>
    public static class CustomerCodeOrderUpdate
    {
        /// <summary>
        /// Adds the association of a newly created billed assignment with the order's customer
        /// code. An order without a customer code adds nothing.
        /// </summary>
        public static void InsertNewAssociation(DTO.Table.WorkOrderMain.DTOBasic order, Guid billedAssignmentGuid)
        {
            if (!order.CustomerCodeGUID.HasValue || order.CustomerCodeGUID.Value == Guid.Empty) return;
            if (billedAssignmentGuid == Guid.Empty) return;

            using (var insert = new StandardInsert<Assoc.DTOBasic>())
                insert.Insert(NewAssociation(order, billedAssignmentGuid, DateTime.Today));
        }

        /// <summary>
        /// Brings the open association(s) of the order's billed assignment in line with the
        /// order's customer code after the order was saved. Nothing changes when the open
        /// association already names that code. Otherwise each open association with another code
        /// ends yesterday (or, if it started today or later, is removed from use by taking the new
        /// code itself), and a new association starts today. An order with no billed assignment
        /// changes nothing.
        /// </summary>
        public static void UpdateAssociation(DTO.Table.WorkOrderMain.DTOBasic order)
        {
            if (order == null || order.GUID == Guid.Empty) return;

            DTO.Table.BilledAssignment.DTOBasic billed;
            using (var load = new StandardLoadSingle<DTO.Table.BilledAssignment.DTOBasic>())
                billed = load.TryLoadDataByGuid(order.GUID);
            if (billed == null) return;

            Guid newCode = order.CustomerCodeGUID ?? Guid.Empty;
            DateTime today = DateTime.Today;

            List<Assoc.DTOBasic> current = StandardLoadByRelatedGuid<Assoc.DTOBasic>.DoLoadAll(billed.GUID, Assoc.SchemaDef.FdBilledAssignmentGUID);
            bool codeIsOpen = false;

            using (var update = new StandardUpdate<Assoc.DTOBasic>())
            {
                foreach (Assoc.DTOBasic assoc in current)
                {
                    bool isOpen = !assoc.BillingEndDate.HasValue || assoc.BillingEndDate.Value.Date >= today;
                    if (!isOpen) continue;

                    if (assoc.CustomerCodeGUID == newCode)
                    {
                        codeIsOpen = true;
                        continue;
                    }

                    if (assoc.BillingStartDate.HasValue && assoc.BillingStartDate.Value.Date >= today && newCode != Guid.Empty && !codeIsOpen)
                    {
                        // Started today: the range is taken over by the new code rather than
                        // ending before it began.
                        assoc.CustomerCodeGUID = newCode;
                        update.Update(assoc);
                        codeIsOpen = true;
                        continue;
                    }

                    assoc.BillingEndDate = today.AddDays(-1);
                    update.Update(assoc);
                }
            }

            if (codeIsOpen || newCode == Guid.Empty) return;

            using (var insert = new StandardInsert<Assoc.DTOBasic>())
                insert.Insert(NewAssociation(order, billed.GUID, today));
        }

        private static Assoc.DTOBasic NewAssociation(DTO.Table.WorkOrderMain.DTOBasic order, Guid billedAssignmentGuid, DateTime startDate)
        {
            return new Assoc.DTOBasic
            {
                GUID = Guid.NewGuid(),
                ChargeType = (byte)DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges,
                SiteGUID = order.SiteGUID == Guid.Empty ? (Guid?)null : order.SiteGUID,
                SubscriberGUID = order.SubscriberGUID,
                OrganizationGUID = order.OrganizationGUID,
                CustomerCodeGUID = order.CustomerCodeGUID.Value,
                BilledAssignmentGUID = billedAssignmentGuid,
                BillingStartDate = startDate
            };
        }
    }
}
