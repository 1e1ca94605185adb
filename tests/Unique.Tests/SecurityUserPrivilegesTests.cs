/*
 * Tests UserPrivileges rules on profiles built in memory, with no database. Action and menu keys
 * are dotted, and a key without its own entry takes the nearest configured ancestor, found without
 * regard to case. One profile granting a menu is enough. Limiting by org needs every profile to
 * limit, and system administrators are neither limited nor denied. The note-permission and
 * UCE-notification checks are tested on their own.
 */
using System;
using Unique.Framework.Security.Model;
using Xunit;

namespace Unique.Tests
{
    public class SecurityUserPrivilegesTests
    {
        private static ProfilePrivileges Profile(bool limitByOrg)
        {
            // A fresh GUID for each profile keeps the profiles in a user distinct.
            return new ProfilePrivileges { ProfileGUID = Guid.NewGuid(), LimitByOrg = limitByOrg };
        }

        [Fact]
        public void ActionIsGrantedByTheNearestConfiguredKey()
        {
            UserPrivileges user = new UserPrivileges();
            ProfilePrivileges profile = Profile(false);
            profile.ActionKeyList.Add("Sales", new ResourcePermission { Enabled = true, Visible = true });
            profile.ActionKeyList.Add("Sales.Orders.Delete", new ResourcePermission { Enabled = false, Visible = true });
            user.ProfileAssoc.Add(profile);

            // "sales.orders.edit" has no entry of its own and matches "Sales" despite the
            // different case, so it is allowed.
            Assert.True(user.IsActionAllowed("sales.orders.edit"));
            // The explicit entry for Delete disables it, even though its ancestor "Sales" is
            // enabled.
            Assert.False(user.IsActionAllowed("Sales.Orders.Delete"));
            Assert.True(user.IsActionVisible("Sales.Orders.Delete"));
            // No configured key covers Billing, so the action is denied.
            Assert.False(user.IsActionAllowed("Billing.Run"));
        }

        [Fact]
        public void AnyProfileGrantingTheMenuIsEnough()
        {
            UserPrivileges user = new UserPrivileges();
            ProfilePrivileges denying = Profile(false);
            denying.MenuKeyList.Add("Main.Reports", new ResourcePermission { Enabled = false, Visible = false });
            ProfilePrivileges granting = Profile(false);
            granting.MenuKeyList.Add("Main", new ResourcePermission { Enabled = true, Visible = true });
            user.ProfileAssoc.Add(denying);
            user.ProfileAssoc.Add(granting);

            // The denying profile's exact key refuses the menu, but the granting profile's
            // ancestor "Main" allows it, and that is enough.
            Assert.True(user.IsMenuAvailable("Main.Reports"));
        }

        [Fact]
        public void UserIsLimitedByOrgOnlyWhenEveryProfileLimits()
        {
            UserPrivileges user = new UserPrivileges();
            user.ProfileAssoc.Add(Profile(true));
            Assert.True(user.IsLimitedByOrg);

            user.ProfileAssoc.Add(Profile(false));
            // Adding one profile that does not limit clears the limit for the user.
            Assert.False(user.IsLimitedByOrg);
        }

        [Fact]
        public void SystemAdministratorIsNeitherLimitedNorDenied()
        {
            UserPrivileges user = new UserPrivileges { IsSystemAdministrator = true };
            user.ProfileAssoc.Add(Profile(true));

            Assert.False(user.IsLimitedByOrg);
            // A profile that limits by org and a key that no profile configures are both ignored
            // for an administrator.
            Assert.True(user.IsActionAllowed("Billing.Run"));
        }

        [Fact]
        public void ReadAndAddNotePermissionAddsButDoesNotUpdate()
        {
            UserPrivileges user = new UserPrivileges { NotePermission = Unique.DTO.Table.User.NotePermission.Read_and_Add };

            // This call passes without throwing; only the update check throws, with an
            // ApplicationException.
            user.VerifyAllowNoteAdd();
            Assert.Throws<ApplicationException>(() => user.VerifyAllowNoteUpdate());
        }

        [Fact]
        public void UceNotificationsOffShowNoEventType()
        {
            UserPrivileges user = new UserPrivileges { UCENotifications = (byte)Unique.DTO.Table.User.UCENotificationType.None };

            // With notifications off, the minimum level is above Critical, so no event type
            // reaches it.
            Assert.True(user.GetUCEMinimumNotificationLevel() > (int)Unique.DTO.Table.User.UCENotificationType.Critical);
        }
    }
}
