/*
 * Tests which action keys GetAllActions registers for a few action classes, with and without
 * sub-actions. Each key maps to ExecutionFlags that carry the key and its ordered execution
 * options. Keys a class leaves null are skipped. Site-association keys appear even when
 * sub-actions are off.
 */
using System.Collections;
using System.Linq;
using Unique.CAIRS.Common.Actions;
using Unique.CoreBase.ActionBase;
using Xunit;

namespace Unique.Tests
{
    public class ServicesActionsTests
    {
        [Fact]
        public void SubActionsAreRegisteredWithTheirExecutionOptions()
        {
            Hashtable actions = new CiscoDevicePool().GetAllActions(true);

            Assert.True(actions.ContainsKey("CiscoDevicePool.LIST"));
            Assert.True(actions.ContainsKey("CiscoDevicePool.INSERT.BEGIN"));
            var flags = (ExecutionFlags)actions["CiscoDevicePool.LIST.LoadDevicePools"];
            Assert.Equal("CiscoDevicePool.LIST.LoadDevicePools", flags.ActionKey);
            // The options are compared in order: Facade, then DAO, then Model.
            Assert.Equal(new[] { Execute.Facade, Execute.DAO, Execute.Model }, flags.Options);
        }

        [Fact]
        public void WithoutSubActionsOnlyTheBasicKeysLessInsertBeginAreRegistered()
        {
            Hashtable actions = new CiscoDevicePool().GetAllActions(false);

            // Without sub-actions there are exactly five basic keys, and INSERT.BEGIN is not among
            // them. The keys are sorted because Hashtable order is not fixed.
            Assert.Equal(new[] { "CiscoDevicePool.DELETE", "CiscoDevicePool.INSERT", "CiscoDevicePool.LIST", "CiscoDevicePool.SELECT", "CiscoDevicePool.UPDATE" },
                actions.Keys.Cast<string>().OrderBy(k => k).ToArray());
        }

        [Fact]
        public void KeysAClassLeavesNullAreNotRegistered()
        {
            Hashtable actions = new ADUser().GetAllActions(true);

            // ADUser registers only LIST, even with sub-actions on.
            Assert.Equal(new[] { "ADUser.LIST" }, actions.Keys.Cast<string>().ToArray());
        }

        [Fact]
        public void SiteAssociationKeysAreRegisteredEvenWithoutSubActions()
        {
            Hashtable actions = new BillingAccount().GetAllActions(false);

            Assert.True(actions.ContainsKey("BillingAccount.SelectSiteAssoc"));
            Assert.True(actions.ContainsKey("BillingAccount.UpdateSiteAssoc"));
            // Sub-action keys such as LIST.Summary stay out when sub-actions are off.
            Assert.False(actions.ContainsKey("BillingAccount.LIST.Summary"));
        }
    }
}
