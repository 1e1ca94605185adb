/*
 * Turns an optional account GUID into an AccountReference that carries the account's GUID and
 * account number, using a single-row load command created in the constructor. Load with two
 * arguments fills a reference the caller supplies, and the one-argument overload wraps it around a
 * new reference.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Account.Model;
using Unique.DTO.Table.BillingAccount;
using Unique.DTO.Table;
using Unique.Utilities;
using System;
namespace Unique.Framework.Account.Data
{

    public class AccountReferenceLoader
    {

        #region " dao commands "
        private StandardLoadSingle<DTOBasic> CmdLoadAccount;
        #endregion

        public AccountReferenceLoader()
        {
            InitProperties();
            InitCommands();
        }

        private void InitCommands()
        {
            CmdLoadAccount = new StandardLoadSingle<DTOBasic>();
        }

        private void InitProperties()
        {
            
        }

        private void DisposeCommands()
        {
            ObjectHelper.DisposeExistingObject(CmdLoadAccount);
            CmdLoadAccount = null;
        }

        /// <summary>
        /// When the GUID is null or no account row matches, AccountField is left exactly as the
        /// caller passed it, so the one-argument overload then returns a default reference.
        /// </summary>
        public void Load(Guid? AccountGuid, AccountReference AccountField)
        {

            if (!AccountGuid.HasValue) { return; }
            DTOBasic Account = CmdLoadAccount.TryLoadDataByGuid(AccountGuid.Value);
            if (Account == null) { return; };

            AccountField.Guid = Account.GUID;
            AccountField.Value = Account.AccountNumber;
        }

        public AccountReference Load(Guid? AccountGuid)
        {
            AccountReference accountField = new AccountReference();
            Load(AccountGuid, accountField);
            
            return accountField;
        }
    }
}
