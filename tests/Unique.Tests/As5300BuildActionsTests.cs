/*
 * Runs the AS5300 step that copies associated data into a new phone, with every association field
 * unmapped except one location field. It checks that the mapped value lands in the phone while a
 * value already in the phone survives.
 */
using System;
using System.Collections.Generic;
using Unique.SwitchAPI.AS5300.DataTransfer;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300;
using Unique.Utilities;
using Xunit;

namespace Unique.Tests
{
    public class As5300BuildActionsTests
    {
        /// <summary>Every field of the group, unmapped (null), as the associations step fills them.</summary>
        private static void Unmapped(Dictionary<string, object> group, Type fields)
        {
            foreach (string name in Enum.GetNames(fields))
                group[name] = null;
        }

        [Fact]
        public void UnmappedFieldsKeepTheSetsValuesAndMappedOnesFillIt()
        {
            var assoc = new As5300AssociatedList();
            Unmapped(assoc.Directory_Number, typeof(Directory_Number));
            Unmapped(assoc.Personal_Information, typeof(Personal_Information));
            Unmapped(assoc.Class_Of_Service, typeof(Class_Of_Service));
            Unmapped(assoc.Charge_Information, typeof(Charge_Information));
            Unmapped(assoc.Location, typeof(Location));
            Unmapped(assoc.Other_Information, typeof(Other_Information));
            Unmapped(assoc.Service_Set, typeof(Service_Set));
            // The only mapped field; its text must reach phone.Location.LocationDescription.
            assoc.Location[Location.Location_Description.ToString()] = "Room 101, jack 7";

            var phone = new NewPhone();
            // This is set before the action runs, so the last assert shows that an unmapped (null)
            // field does not overwrite a value the phone already has.
            phone.NewDirectory.UserDirectoryNumber.Value = "4711";

            var ms = new ModelState(Unique.CAIRS.Common.Actions.TdmToVoipConversion.InsertAssociatedDataIntoAs5300Set);
            ms.HashTable["NoSerialize"] = true;
            ms.HashTable["Associations"] = assoc;
            ms.HashTable["SwitchSummaryItems"] = phone;
            // The model state carries the associations and the target phone under these keys, and
            // the action is called directly with a null second argument.
            Unique.Framework.TdmToVoipDAO.LoadActions.TdmToVoipAction(ms, null);

            Assert.Equal("Room 101, jack 7", phone.Location.LocationDescription.Value);
            Assert.Equal("4711", phone.NewDirectory.UserDirectoryNumber.Value);
        }
    }
}
