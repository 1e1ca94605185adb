// Stand-ins for the parts of the dynamic billing engine that 018's BillingRun and
// CustomerCodeNoticeMain reach in a line (the funding report export and the billing report templates
// are 021 Report.BuildExcelReport and Report.StandardActions): the run warnings that
// check a run's computed bill (Warnings.BillingWarnings) and the rollback of a billing period
// (Rollback.RollbackBillPeriodManager). No part holds the engine; these classes do no work.
using System;
using Unique.Framework.CESService;
using Unique.Model;
using Unique.Utilities;

namespace Unique.Framework.Billing.Dynamic.Warnings
{
    /// <summary>
    /// Stand-in: the checks of a run's computed bill are not part of this build; each reports so,
    /// neither good nor bad.
    /// </summary>
    public static class BillingWarnings
    {
        private const string NotInBuild = "The dynamic billing warnings are not part of this build.";

        public static GoodBadItemModel LoadWarningVerifyBillCompleted(Unique.DTO.Table.BillingPeriodRun.DTOBasic run)
        {
            return new GoodBadItemModel(null, NotInBuild);
        }

        public static GoodBadItemModel LoadWarningForAccountsWithNegativeBalance(Guid billingRunGuid)
        {
            return new GoodBadItemModel(null, NotInBuild);
        }

        public static GoodBadItemModel LoadWarningForInvoiceTotalsMatch(Guid billingRunGuid)
        {
            return new GoodBadItemModel(null, NotInBuild);
        }

        public static GoodBadItemModel LoadWarningForAccountsWithoutFundedProgram(Guid billingRunGuid)
        {
            return new GoodBadItemModel(null, NotInBuild);
        }
    }
}

namespace Unique.Framework.Billing.Dynamic.Rollback
{
    /// <summary>
    /// Stand-in: rolling back a billing period is not part of this build.
    /// </summary>
    public class RollbackBillPeriodManager : IDisposable
    {
        private bool m_disposed;

        public RollbackBillPeriodManager(ServiceLogHelper p_logHelper)
        {
        }

        /// <summary>
        /// Throws: the dynamic billing engine is not part of this build (its caller has no model state to report in).
        /// </summary>
        public void DoRollback(Guid billingPeriodRunGuid)
        {
            throw new UniqueException("The dynamic billing rollback is not part of this build.");
        }

        /// <summary>
        /// Holds nothing to release; marks the manager disposed.
        /// </summary>
        public void Dispose()
        {
            m_disposed = true;
        }
    }
}
