// Stand-in for the dynamic billing engine's period commit (018 BillingRunCommit: load the billing
// settings and the period's billing data, then commit the funding of the run).
// Why it stays: the commit is part of the dynamic billing engine (DynamicBillingStandIns.cs), which no
// part holds and the repository does not describe: only BillingPeriodRun.Commit_Date tells of it, not
// what a commit changes. No client or metadata sends its key. The first step throws, so nothing is
// committed. (Its models BillingData and BillingSettingsModel are 021's Framework/Billing/Dynamic/Model.)
using System;
using Unique.Utilities;

namespace Unique.Framework.Billing.Dynamic.Execution
{
    /// <summary>
    /// Stand-in: loading the dynamic billing settings is not part of this build.
    /// </summary>
    public static class LoadBillingSettings
    {
        /// <summary>
        /// Throws: the dynamic billing engine is not part of this build (its caller has no model state).
        /// </summary>
        public static Unique.Framework.Billing.Dynamic.Model.BillingSettingsModel Load()
        {
            throw new UniqueException("The dynamic billing engine is not part of this build.");
        }
    }

    /// <summary>
    /// Stand-in: loading a billing period's data is not part of this build.
    /// </summary>
    public static class LoadBillingPeriodData
    {
        /// <summary>
        /// Throws: the dynamic billing engine is not part of this build (its caller has no model state).
        /// </summary>
        public static Unique.Framework.Billing.Dynamic.Model.BillingData Load(Unique.DTO.Table.BillingPeriodRun.DTOBasic run, Unique.Framework.Billing.Dynamic.Model.BillingSettingsModel settings)
        {
            throw new UniqueException("The dynamic billing engine is not part of this build.");
        }
    }
}

namespace Unique.Framework.Billing.Dynamic.Execution.CompleteBillingPeriod
{
    /// <summary>
    /// Stand-in: committing a billing period is not part of this build.
    /// </summary>
    public class CommitBillingPeriodManager : IDisposable
    {
        private bool m_disposed;

        /// <summary>
        /// Throws: the dynamic billing engine is not part of this build (its caller has no model state).
        /// </summary>
        public void DoProcess(Unique.Framework.Billing.Dynamic.Model.BillingData billingData)
        {
            throw new UniqueException("The dynamic billing engine is not part of this build.");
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
