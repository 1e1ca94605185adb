using System;
using System.Collections.Generic;

namespace Unique.Lib.Model.Display.TdmToVoip
{
    /// <summary>
    /// One AS5300 phone found by directory number on an AS5300 switch, for choosing the existing
    /// VoIP set a TDM set converts onto.
    /// </summary>
    [Serializable]
    public class As5300PhoneNumberList
    {
        public Guid As5300PhoneGUID { get; set; }

        public string UserDirectoryNumber { get; set; }

        public string FirstName { get; set; }

        public string LastName { get; set; }

        public Guid SwitchGuid { get; set; }

        /// <summary>
        /// The AS5300 phones of the switch with the directory number; every phone of the switch when
        /// the number is empty.
        /// </summary>
        public static List<As5300PhoneNumberList> GetAs5300DnList(Guid switchGuid, string number)
        {
            const string sql = "SELECT AS5300Phone.GUID AS As5300PhoneGUID, AS5300Phone.User_Directory_Number AS UserDirectoryNumber, "
                + "AS5300Phone.First_Name AS FirstName, AS5300Phone.Last_Name AS LastName, AS5300Phone.SwitchGUID AS SwitchGuid "
                + "FROM AS5300Phone WHERE AS5300Phone.SwitchGUID = @0 AND (@1 = '' OR AS5300Phone.User_Directory_Number = @1) "
                + "ORDER BY AS5300Phone.User_Directory_Number";
            using (var db = new CairsSqlServerDB())
                return db.Fetch<As5300PhoneNumberList>(sql, switchGuid, number ?? string.Empty);
        }
    }
}
