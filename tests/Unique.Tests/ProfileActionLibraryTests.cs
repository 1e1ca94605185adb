/*
 * Checks the compact GUID form from BaseRecord.GetEncodedId and the MetaChange that
 * ProfileActionLibrary.CreateBaseMenuChange stages for a profile's menu row, whose RecordKey uses
 * that form.
 */
using System;
using System.Collections.Generic;
using Unique.Meta;
using Unique.Meta.Custom.Profile_Main;
using Unique.Meta.RecordSystem;
using Xunit;

namespace Unique.Tests
{
    public class ProfileActionLibraryTests
    {
        [Fact]
        public void ARecordGuidEncodesToTwentyTwoUrlSafeCharacters()
        {
            Guid guid = new Guid("fbffffff-ffff-ffff-ffff-ffffffffffff");

            string encoded = BaseRecord.GetEncodedId(guid.ToString());

            Assert.Equal(22, encoded.Length);
            Assert.DoesNotContain("+", encoded);
            Assert.DoesNotContain("/", encoded);
            // Sixteen GUID bytes make 24 Base64 characters, the last two being '=' padding, so 22
            // remain; putting back '+', '/' and '==' must decode to the same GUID.
            Assert.Equal(guid, new Guid(Convert.FromBase64String(encoded.Replace('-', '+').Replace('_', '/') + "==")));
        }

        [Fact]
        public void AMenuChangeIsStagedUnderTheProfileWithTheMenuRowsKey()
        {
            Guid profile = Guid.NewGuid(), row = Guid.NewGuid();
            var pack = new GivenMenuPack { ProfileGUID = profile.ToString(), NewValue = "1", GivenMenus = new List<GivenMenu>() };

            MetaChange change = ProfileActionLibrary.CreateBaseMenuChange(pack, new MenuPermission { GUID = row, MenuKey = "SITE" });

            // The record is the menu row, the root is the profile, and the new value shows up both
            // as NewValue and as NewRawValue.
            Assert.Equal(("ProfileMenuAssoc", row, profile, "1", "1"), (change.RecordType, change.RecordGUID.Value, change.RootGUID.Value, change.NewValue, change.NewRawValue));
            Assert.Equal("ProfileMenuAssoc-" + BaseRecord.GetEncodedId(row.ToString()), change.RecordKey);
        }
    }
}
