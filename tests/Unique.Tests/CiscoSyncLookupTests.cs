/*
 * Tests the Cisco sync's lookups and its phone comparison against a CiscoDevicePool table that the
 * constructor creates if absent. The dropdown test puts two pools named Default on different
 * switches and checks that a lookup bound to one switch resolves a name or a GUID only to that
 * switch's row. The enum test feeds the switch's spellings to the enum lookups, and the second
 * class runs a non-public comparison step by reflection to see which device names count as equal.
 */
using System;
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Table.CiscoPhone;
using StaticDropdowns = Unique.DTO.Table.CiscoPhone.StaticDropdowns;
using Unique.Sync.Lookup;
using Unique.SwitchAPI.Cisco;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// The Cisco sync's lookups: the switch's words for a phone's settings turned into what CAIRS
    /// stores for that switch.
    /// </summary>
    public class CiscoSyncLookupTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public CiscoSyncLookupTests(MetadataDatabase db)
        {
            _db = db;
            // The override is set on the type, so the lookup's queries reach this fixture's
            // database.
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // Guarded with IF OBJECT_ID because the constructor runs before each test against the
            // shared fixture database.
            MetadataDatabase.Execute(db.ConnectionString, "IF OBJECT_ID('CiscoDevicePool') IS NULL CREATE TABLE [CiscoDevicePool] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SwitchGUID] uniqueidentifier NOT NULL, [Device_Pool] nvarchar(100) NULL)");
        }

        [Fact]
        public void ADropdownNameIsTheGuidOfTheRowOfThatNameOnThePhonesOwnSwitch()
        {
            Guid switchA = Guid.NewGuid(), switchB = Guid.NewGuid(), poolA = Guid.NewGuid(), poolB = Guid.NewGuid();
            // poolB is inserted first, so finding poolA by name shows that the switch filter picks
            // the row, not the row order.
            MetadataDatabase.Execute(_db.ConnectionString, "INSERT INTO CiscoDevicePool (GUID, SwitchGUID, Device_Pool) VALUES ('" + poolB + "', '" + switchB + "', 'Default'), ('" + poolA + "', '" + switchA + "', 'Default')");
            var lookup = new CiscoSyncLookup(new SwitchInstance { Guid = switchA, Name = "CUCM-A" });

            // Both a name and a GUID string are accepted; a GUID from another switch, an unknown
            // name and the empty string all give null.
            Assert.Equal(poolA, lookup.LoadFromDropdown("DeviceInformation", "DevicePoolGuid", "Default"));
            Assert.Equal(poolA, lookup.LoadFromDropdown("DeviceInformation", "DevicePoolGuid", poolA.ToString()));
            Assert.Null(lookup.LoadFromDropdown("DeviceInformation", "DevicePoolGuid", poolB.ToString()));
            Assert.Null(lookup.LoadFromDropdown("DeviceInformation", "DevicePoolGuid", "Other"));
            Assert.Null(lookup.LoadFromDropdown("DeviceInformation", "DevicePoolGuid", ""));
        }

        [Fact]
        public void TheSwitchsWordsAreReadAsTheEnumsCairsStores()
        {
            var lookup = new CiscoSyncLookup(new SwitchInstance { Guid = Guid.NewGuid(), Name = "CUCM-A" });

            // A spelling with spaces and a lower-case word still give the enum members shown.
            Assert.Equal(StaticDropdowns.EnabledDisabledUseSystemDefault.UseSystemDefault, lookup.LoadFromEnum<StaticDropdowns.EnabledDisabledUseSystemDefault>("Use System Default"));
            Assert.Equal(StaticDropdowns.OnOffDefault.Off, lookup.LoadFromEnum<StaticDropdowns.OnOffDefault>("off"));
            Assert.Equal(DeviceClass.DeviceProfile, Translate.GetDeviceClass("Device Profile"));
            // A numeric string is also accepted, and an unmatched name gives DeviceClass.NOTHING
            // instead of an error.
            Assert.Equal(DeviceClass.CTI_Route, Translate.GetDeviceClass("10"));
            Assert.Equal(DeviceClass.NOTHING, Translate.GetDeviceClass("Unknown Class"));
        }
    }
}

namespace Unique.Tests
{
    /// <summary>
    /// The Cisco phone comparison: each compared field is recorded as matching or not.
    /// </summary>
    public class CiscoSyncPhoneComparisonTests
    {
        private static System.Collections.Generic.Dictionary<string, bool> Compare(Unique.Sync.GenericClasses.SyncComparisonBase comparison)
        {
            // LoadComparisonDictionary is non-public, so it is found by reflection and invoked
            // with no arguments; the MatchDictionary is read after that call.
            typeof(Unique.Sync.GenericClasses.SyncComparisonBase).GetMethod("LoadComparisonDictionary", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(comparison, null);
            return comparison.MatchDictionary;
        }

        private static Unique.Sync.Record.CairsCiscoRecordSyncPackage Package(string cairsDeviceName, string switchDeviceName)
        {
            // Only the device names are set on each side, and the test reads only the
            // CiscoDeviceName entry.
            return new Unique.Sync.Record.CairsCiscoRecordSyncPackage
            {
                CairsRecord = new Unique.Sync.Record.CairsCiscoRecord { StandardSetCiscoAssociation = new Unique.Lib.Model.Display.StandardSetCiscoPhoneAssoc { CiscoDeviceName = cairsDeviceName } },
                SwitchRecord = new Unique.SwitchAPI.Cisco.DataTransfer.CompletePhoneRecord { DeviceName = switchDeviceName }
            };
        }

        [Fact]
        public void NoTextMatchesEmptyTextAndOtherTextDoesNot()
        {
            var lookup = new Unique.Sync.Lookup.CiscoSyncLookup(new Unique.SwitchAPI.Cisco.SwitchInstance { Guid = System.Guid.NewGuid() });

            // A null name in CAIRS and an empty name on the switch count as matching; equal names
            // match and different names do not.
            Assert.True(Compare(new Unique.Framework.StandardSets.Sync.Cisco.CiscoStandardSetAssociationExistingComparison(Package(null, ""), lookup))["CiscoDeviceName"]);
            Assert.True(Compare(new Unique.Framework.StandardSets.Sync.Cisco.CiscoStandardSetAssociationExistingComparison(Package("SEP0001", "SEP0001"), lookup))["CiscoDeviceName"]);
            Assert.False(Compare(new Unique.Framework.StandardSets.Sync.Cisco.CiscoStandardSetAssociationExistingComparison(Package("SEP0001", "SEP0002"), lookup))["CiscoDeviceName"]);
        }
    }
}
