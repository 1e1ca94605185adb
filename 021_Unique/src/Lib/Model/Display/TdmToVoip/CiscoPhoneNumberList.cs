using System;
using System.Collections.Generic;

namespace Unique.Lib.Model.Display.TdmToVoip
{
    /// <summary>
    /// One Cisco phone line found by directory number on a Cisco switch (phone, button, directory),
    /// for choosing the existing VoIP set a TDM set converts onto. A number on several phones gives
    /// one row per phone.
    /// </summary>
    [Serializable]
    public class CiscoPhoneNumberList
    {
        public Guid CiscoPhoneGUID { get; set; }

        public string DirectoryNumber { get; set; }

        public string DeviceName { get; set; }

        public Guid SwitchGuid { get; set; }

        /// <summary>
        /// The Cisco phones of the switch with a line on the directory number; every phone line of
        /// the switch when the number is empty.
        /// </summary>
        public static List<CiscoPhoneNumberList> GetCiscoDnList(Guid switchGuid, string number)
        {
            const string sql = "SELECT CiscoPhone.GUID AS CiscoPhoneGUID, CiscoDirectory.Directory_Number AS DirectoryNumber, "
                + "CiscoPhone.Device_Name AS DeviceName, CiscoPhone.SwitchGUID AS SwitchGuid "
                + "FROM CiscoPhone "
                + "INNER JOIN CiscoButton ON CiscoButton.CiscoPhoneGUID = CiscoPhone.GUID "
                + "INNER JOIN CiscoDirectory ON CiscoDirectory.GUID = CiscoButton.CiscoDirectoryGUID "
                + "WHERE CiscoPhone.SwitchGUID = @0 AND (@1 = '' OR CiscoDirectory.Directory_Number = @1) "
                + "ORDER BY CiscoDirectory.Directory_Number, CiscoPhone.Device_Name";
            using (var db = new CairsSqlServerDB())
                return db.Fetch<CiscoPhoneNumberList>(sql, switchGuid, number ?? string.Empty);
        }
    }
}
