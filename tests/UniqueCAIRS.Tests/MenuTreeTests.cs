/*
 * Checks the menu class tree: the cairs root, keys derived by Builder.CleanKey from each menu's
 * DBKey, children stored by those keys, and the keys on views. A reflection test confirms that
 * every parent key and child key names a concrete menu class.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CAIRS.Menus;
using Xunit;

namespace Unique.CAIRS.Tests
{
    public class MenuTreeTests
    {
        [Fact]
        public void RootMenuHasNoParentAndListsTheTopSectionsInOrder()
        {
            var root = new cairs();

            Assert.Equal("cairs", root.Key);
            Assert.Equal("Home", root.Caption);
            Assert.Null(root.ParentKey);
            // Compared in order, so the sections must be listed in exactly this sequence.
            Assert.Equal(new[] { "ConfiguredItem", "OrdersTroubles", "Subscribers", "Inventory", "Accounting",
                "Facilities", "SwitchMain", "OrganizationMain", "SystemAdmin" }, root.ChildMenuList);
        }

        [Fact]
        public void KeyIsTheCleanedDbKeyAndChildrenAreStoredByCleanedKey()
        {
            var menu = new AuthorizationCodesaccounting();

            // The key is the DBKey with its spaces and parentheses removed; the caption differs
            // from both.
            Assert.Equal("AuthorizationCodesaccounting", menu.Key);
            Assert.Equal("Authorization Codes (accounting)", menu.DBKey);
            Assert.Equal("Authorization Codes", menu.Caption);
            Assert.Equal("Accounting", menu.ParentKey);

            var accounting = new Accounting();
            Assert.Equal("cairs", accounting.ParentKey);
            Assert.Contains(menu.Key, accounting.ChildMenuList);
            Assert.Contains("OfficialAccounting", accounting.ChildMenuList);
        }

        [Fact]
        public void ViewsAreAddedWithTheirKeys()
        {
            var view = new AuthorizationCodesaccounting().ViewList.First();

            Assert.Equal("Authorization Code", view.ViewName);
            Assert.Equal("DisplayBasicMenuView.AuthorizationCode", view.DisplayKey);
            Assert.Equal("AuthorizationCodes.LIST", view.ActionKey);
            Assert.Equal("AuthorizationCode", view.SchemaKey);
        }

        [Fact]
        public void EveryChildAndParentKeyNamesAMenu()
        {
            // Every menu class, as the metadata generator collects them; the association rows link
            // menus by these keys.
            var menus = typeof(MenuBase).Assembly.GetTypes()
                .Where(t => t.IsSubclassOf(typeof(MenuBase)) && !t.IsAbstract)
                .Select(t => (MenuBase)Activator.CreateInstance(t))
                .ToDictionary(m => m.Key);

            // ToDictionary above throws if two menus share a key. This list collects unknown child
            // keys as they stand and bad parents as Key.ParentKey strings, so a failure names each
            // culprit.
            var unknown = menus.Values.SelectMany(m => m.ChildMenuList).Where(k => !menus.ContainsKey(k))
                .Concat(menus.Values.Where(m => m.ParentKey != null && !menus.ContainsKey(m.ParentKey)).Select(m => m.Key + ".ParentKey " + m.ParentKey))
                .ToList();
            Assert.Empty(unknown);
        }

        [Fact]
        public void CleanKeyDropsPeriodsUnlessTheyAreKept()
        {
            // Generate keys enum translations by the cleaned full type name.
            Assert.Equal("UniqueCAIRSMenusMenuBase", Unique.Meta.Util.Builder.CleanKey(typeof(MenuBase).FullName));
            // Passing true keeps the periods but still drops the space and parentheses, so
            // "Unique.CAIRS.Menus ()" becomes "Unique.CAIRS.Menus".
            Assert.Equal("Unique.CAIRS.Menus", Unique.Meta.Util.Builder.CleanKey("Unique.CAIRS.Menus ()", true));
        }
    }
}
