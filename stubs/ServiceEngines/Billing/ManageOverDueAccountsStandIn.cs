// Stand-in for the late-payment overdue account manager (the engine that walks overdue accounts
// through their late-payment actions: notices, status changes, late-payment orders). No part holds
// it; this class does no work. It has no model state, so it throws.
using System;
using System.Collections.Generic;
using Unique.Utilities;
using AccountOverdueBalanceDTO = Unique.DTO.View.AccountOverdueBalance.DTOBasic;

namespace Unique.Framework.ClassicBilling.LatePayment.Data
{
    /// <summary>
    /// Stand-in: the late-payment overdue account manager is not part of this build.
    /// </summary>
    public class ManageOverDueAccounts : IDisposable
    {
        private const string NotInBuild = "The late-payment overdue account manager is not part of this build.";

        /// <summary>
        /// Throws: the manager that would say so is not part of this build.
        /// </summary>
        public bool UsingLatePaymentManagement
        {
            get { throw new UniqueException(NotInBuild); }
        }

        /// <summary>
        /// Throws: the manager is not part of this build.
        /// </summary>
        public IEnumerable<AccountOverdueBalanceDTO> LoadAllAccounts()
        {
            throw new UniqueException(NotInBuild);
        }

        /// <summary>
        /// Throws: the manager is not part of this build.
        /// </summary>
        public void ProcessAccount(AccountOverdueBalanceDTO p_account)
        {
            throw new UniqueException(NotInBuild);
        }

        /// <summary>
        /// The stand-in holds nothing to release.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
