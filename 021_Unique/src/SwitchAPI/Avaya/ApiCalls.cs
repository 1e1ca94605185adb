using System;
using System.Collections.Generic;
using Unique.SwitchAPI.Avaya.models;

namespace Unique.SwitchAPI.Avaya
{
    /// <summary>
    /// API exposed by the Avaya Switch
    /// </summary>
    public static class ApiCalls
    {
        #region System Manager APIs

        /// <summary>
        /// Always throws, so a caller's code after this call runs only when the AvayaSMGR
        /// connection was set successfully.
        /// </summary>
        private static void ThrowSwitchConnectionErrorForSMGRConnection(string NameOfCall)
        {
            throw new Exception("The '" + NameOfCall + "' Avaya api call requires a switch connection key of: 'AvayaSMGR'.  Please verify this Switch Connection exists in the Switch record and try again.");
        }

        /// <summary>
        /// Gets a list of all the currently registered SIP endpoints
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <returns></returns>
        public static Registrations GetRegistrationStatus(AvayaSwitchInstance mySwitch, int batchLimit = 1000)
        {
            // Setting the SMGR connection overwrites the switch's main IP, port, user and
            // password, so later calls on this instance use the Session Manager login.
            if (!mySwitch.SetConnectionForSystemManagerApi())
            {
                ThrowSwitchConnectionErrorForSMGRConnection("GetRegistrationStatus");
            }
            // The SMGR connection must be set before this object is built, so it cannot move above
            // the check.
            var apiCall = new asm.apicall.RegistrationStatusAllRecords(mySwitch);
            var list = apiCall.DoApiCall(batchLimit);
            return list;
        }

        #endregion

        #region Identity/Manage/Users apis

        /// <summary>
        /// Gets a list of all the App users
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <param name="batchLimit">number of records to return</param>
        /// <returns></returns>
        public static UserList DoGetUser(AvayaSwitchInstance mySwitch, int batchLimit = 500)
        {
            // The same SMGR precondition as GetRegistrationStatus. A missing or incomplete
            // AvayaSMGR connection ends in an exception, not an empty list.
            if (!mySwitch.SetConnectionForSystemManagerApi())
            {
                ThrowSwitchConnectionErrorForSMGRConnection("DoGetUser");
            }
            var apiCall = new asm.apicall.RetrieveUser(mySwitch);
            return apiCall.DoApiCall(batchLimit);
        }

        /// <summary>
        /// Gets a list of all the App users, filtered
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <param name="batchLimit">number of records to return</param>
        /// <returns></returns>
        public static UserList DoGetUser(AvayaSwitchInstance mySwitch, int batchLimit, string filterChoice, string operatorChoice, string restrictionChoice, string filterValue)
        {
            // The filtered overload has no default batch limit, so callers must pass one.
            if (!mySwitch.SetConnectionForSystemManagerApi())
            {
                ThrowSwitchConnectionErrorForSMGRConnection("DoGetUser");
            }
            var apiCall = new asm.apicall.RetrieveUser(mySwitch, filterChoice, operatorChoice, restrictionChoice, filterValue);
            return apiCall.DoApiCall(batchLimit);
        }

        #endregion

        #region AES APIs Call

        /// <summary>
        /// API to get station details
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <param name="batchSize">Max records to return</param>
        /// <returns></returns>
        public static List<StationType> DoListStation(AvayaSwitchInstance mySwitch, int batchSize = 1000)
        {
            // Unlike the SMGR calls, no connection is selected here before the call is built.
            var call = new aes.GetAllStations(mySwitch);
            call.BatchLimit = batchSize;
            return call.DoApiCall();
        }

        /// <summary>
        /// Retrieves config data for AES stations
        /// </summary>
        /// <param name="mySwitch"></param>
        /// <param name="batchSize"></param>
        /// <returns></returns>
        public static List<ConfigurationType> DoListConfigurationStation(AvayaSwitchInstance mySwitch, int batchSize = 1000)
        {
            var call = new aes.ListConfigurationStation(mySwitch);
            call.BatchLimit = batchSize;
            return call.DoApiCall();
        }

        /// <summary>
        /// For Collocated stations, lists off-PBX station mapping
        /// </summary>
        /// <param name="mySwitch"></param>
        /// <param name="batchSize"></param>
        /// <returns></returns>
        public static List<OffPbxStationMappingType> GetOffPbxStations(AvayaSwitchInstance mySwitch, int batchSize = 1000)
        {
            var call = new aes.GetOffPbxStations(mySwitch);
            call.BatchLimit = batchSize;
            return call.DoApiCall();
        }

        #endregion

        #region CM API Calls

        /// <summary>
        /// An API to get a status on a single station
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <param name="extension">station to get status on</param>
        /// <returns></returns>
        public static StationStatusType DoStatusStation(AvayaSwitchInstance mySwitch, string extension)
        {
            // The status call returns a list. An empty list gives null, and only the first entry
            // is used when there are several.
            var c = new Unique.SwitchAPI.Avaya.aes.StatusStation(mySwitch, extension);
            var x = c.DoApiCall();
            if (x.Count > 0)
            {
                return x[0];
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// An API to call display station
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <param name="extension">extension to get details about</param>
        /// <returns></returns>
        public static StationType DoDisplayStation(AvayaSwitchInstance mySwitch, string extension)
        {
            // An empty result gives null, so callers must check before reading station fields.
            var c = new Unique.SwitchAPI.Avaya.aes.DisplayStation(mySwitch, extension);
            var x = c.DoApiCall();
            if (x.Count > 0)
            {
                return x[0];
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Change a given station
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <param name="extension">extension to change</param>
        /// <param name="fieldsAndValues">changes to make</param>
        public static void DoChangeStation(AvayaSwitchInstance mySwitch, string extension, string fieldsAndValues)
        {
            // fieldsAndValues is handed over as one preformatted string of field names followed by
            // values.
            var c = new Unique.SwitchAPI.Avaya.aes.ChangeStation(mySwitch, extension, fieldsAndValues);
            c.DoApiCall();
        }

        /// <summary>
        /// Add a station with a set of fields provided as fieldname and string field value pairs
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <param name="extension">extension to add</param>
        /// <param name="fieldsAndValues">a string of field names followed by values</param>
        public static void DoAddStation(AvayaSwitchInstance mySwitch, string extension, string fieldsAndValues)
        {
            var c = new Unique.SwitchAPI.Avaya.aes.AddStation(mySwitch, extension, fieldsAndValues);
            c.DoApiCall();
        }

        /// <summary>
        /// Removes a given station
        /// </summary>
        /// <param name="mySwitch">switch to query</param>
        /// <param name="extension">extension to remove</param>
        public static void DoRemoveStation(AvayaSwitchInstance mySwitch, string extension)
        {
            var c = new Unique.SwitchAPI.Avaya.aes.RemoveStation(mySwitch, extension);
            c.DoApiCall();
        }

        #endregion
    }
}
