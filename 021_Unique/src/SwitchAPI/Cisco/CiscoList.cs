/*
 * Static list queries for one switch: each reads "SwitchGUID" from the ModelState hashtable, loads
 * the switch through CiscoDataAccess, queries its phone list (filtered for sync, or unfiltered)
 * and stores the records under "DTOList".
 */
using System;
using System.Collections.Generic;
using Unique.Utilities;

namespace Unique.SwitchAPI.Cisco
{
    public class CiscoList
    {
        public static void ListSyncQuery(ModelState p_modelState)
        {
            Guid pSwitchGUID = GuidHelper.ObjectToGuid(p_modelState.HashTable["SwitchGUID"]);
            SwitchInstance mySwitch = CiscoDataAccess.GetSwitch(pSwitchGUID, p_modelState, true);

            bool verifyGatewayFound = false;
            List<SwitchPhoneListQueryRecord> switchPhones = SwitchQuery.QueryPhoneListForSync(mySwitch, ref verifyGatewayFound);
            p_modelState.HashTable["DTOList"] = switchPhones;
        } //end public static void ListSyncQuery(...)

        /// <summary>
        /// Looks up each record's IP address by device name, one CiscoDataAccess call per phone.
        /// </summary>
        private static void LinkIPAddresses(List<SwitchPhoneListQueryRecord> switchPhones, SwitchInstance mySwitch)
        {
            foreach(SwitchPhoneListQueryRecord record in switchPhones)
            {
                record.IPAddress = CiscoDataAccess.GetPhoneIPAddress(mySwitch, record.DeviceName);                
            }
        }


        public static void ListSyncQueryUnfiltered(ModelState p_modelState)
        {
            Guid pSwitchGUID = GuidHelper.ObjectToGuid(p_modelState.HashTable["SwitchGUID"]);
            SwitchInstance mySwitch = CiscoDataAccess.GetSwitch(pSwitchGUID, p_modelState, true);

            List<SwitchPhoneListQueryRecord> switchPhones = SwitchQuery.GetPhoneListUnfiltered(mySwitch);
            p_modelState.HashTable["DTOList"] = switchPhones;
        } //end public static void ListSyncQueryUnfiltered(...)

        
    }
}
