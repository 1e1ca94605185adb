/*
 * Feeds LoadClient.LoadSystemSettings a hand-built settings answer, an empty SystemSettings table
 * plus a list of switches, and checks which switch-type, classic and standard menus it turns on. A
 * third test saves menu favorites through UserSettingsModel and reads them back from the single
 * settings row the save produces.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Unique.DTO.Table.Switch;
using Unique.Framework.SystemSetting;
using Unique.Framework.User;
using Unique.Utilities;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// What the client takes from its start-up answers: the menu parts the user's switches call for,
    /// and the user's menu favorites kept in the user settings.
    /// </summary>
    public class ClientStartSettingsTests
    {
        private static DTOBasic NewSwitch(SwitchType type, StandardSetPreference? preference)
        {
            // The preference is nullable and stored as a byte; null leaves the switch with no
            // preference.
            return new DTOBasic { GUID = Guid.NewGuid(), SwitchType = (byte)type, StandardSetPreference = (byte?)preference };
        }

        private static ModelState SettingsAnswer(params DTOBasic[] switches)
        {
            // The table has the two setting columns but no rows, so only the switch list differs
            // between tests.
            var table = new DataTable("SystemSettings");
            table.Columns.Add("Setting_Name", typeof(string));
            table.Columns.Add("Setting_Value", typeof(string));
            var ds = new DataSet();
            ds.Tables.Add(table);
            // The answer carries the DataSet and the switch list under the DataSet and Switch
            // keys.
            var answer = new ModelState("Maintenance.GetAllSystemSettings");
            answer.HashTable["DataSet"] = ds;
            answer.HashTable["Switch"] = new List<DTOBasic>(switches);
            return answer;
        }

        [Fact]
        public void MenuFollowsTheSwitchesSentWithTheSettings()
        {
            var settings = LoadClient.LoadSystemSettings(SettingsAnswer(
                NewSwitch(SwitchType.Unified_Communications_Manager, null),
                NewSwitch(SwitchType.EWSD, StandardSetPreference.Use_Classic_with_Standard_Directory)));

            // A switch type with no switch in the list, here AS5300, gets no menu.
            Assert.True(settings.ShowSwitchTypeMenu(SwitchType.Unified_Communications_Manager));
            Assert.False(settings.ShowSwitchTypeMenu(SwitchType.AS5300));
            // With no preference, the UCM switch shows the standard menu only. The EWSD switch,
            // set to classic with the standard directory, shows the classic menu only, and the
            // standard directory is still shown.
            Assert.True(settings.ShowStandardSwitchTypeMenu(SwitchType.Unified_Communications_Manager));
            Assert.False(settings.ShowClassicSwitchTypeMenu(SwitchType.Unified_Communications_Manager));
            Assert.True(settings.ShowClassicSwitchTypeMenu(SwitchType.EWSD));
            Assert.False(settings.ShowStandardSwitchTypeMenu(SwitchType.EWSD));
            Assert.True(settings.ShowTDMSwitchMenu);
            Assert.True(settings.ShowStandardDirectory);
        }

        [Fact]
        public void ClassicOnlySwitchesShowNoStandardSetsAndNoSwitchesShowNothing()
        {
            // When every switch is set to Use_Classic_UI, neither standard sets nor the standard
            // directory are shown, yet the classic menu still is.
            var classic = LoadClient.LoadSystemSettings(SettingsAnswer(
                NewSwitch(SwitchType.Avaya, StandardSetPreference.Use_Classic_UI),
                NewSwitch(SwitchType.AS5300, StandardSetPreference.Use_Classic_UI)));
            Assert.False(classic.ShowStandardSets);
            Assert.False(classic.ShowStandardDirectory);
            Assert.True(classic.ShowClassicSwitchTypeMenu(SwitchType.AS5300));

            // An empty switch list turns off the TDM switch menu and the standard sets.
            var none = LoadClient.LoadSystemSettings(SettingsAnswer());
            Assert.False(none.ShowTDMSwitchMenu);
            Assert.False(none.ShowStandardSets);
        }

        [Fact]
        public void MenuFavoritesAreSavedInTheUserSettingsRowAndReadBackInOrder()
        {
            var userGuid = Guid.NewGuid();
            // An empty settings list means no favorites row exists yet, so the favorites list
            // starts empty.
            var userSettings = new UserSettingsModel(userGuid, new List<DTO.Table.UserSettings.DTOBasic>());
            FavoriteMenuModel favorites = userSettings.GetMenuFavorites();
            Assert.Empty(favorites.List);

            favorites.List.Add(new FavoriteMenuModel.FavoriteMenuItem { Key = "Switches", Caption = "Switches" });
            favorites.List.Add(new FavoriteMenuModel.FavoriteMenuItem { Key = "Buildings", Caption = "My Buildings" });
            // The save comes back as a model state rather than being run; the row it carries is
            // what the read-back uses.
            ModelState save = userSettings.UpdateForSave(favorites);

            Assert.Equal(CAIRS.Common.Actions.UserSettings.UpdateSingleDTO, save.ActionKey);
            var row = (DTO.Table.UserSettings.DTOBasic)save.HashTable["DTOSingle"];
            Assert.Equal(userGuid, row.UserGUID);
            Assert.Equal(FavoriteMenuModel.SettingName, row.SettingName);

            // A new model built from just that row restores both items in the order they were
            // added, with the custom caption.
            var reread = new UserSettingsModel(userGuid, new List<DTO.Table.UserSettings.DTOBasic> { row }).GetMenuFavorites();
            Assert.Equal(new[] { "Switches", "Buildings" }, reread.List.ConvertAll(f => f.Key));
            Assert.Equal("My Buildings", reread.List[1].Caption);
        }
    }
}
