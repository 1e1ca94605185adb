/*
 * Flattens station data from three source shapes into one phone record with string fields. Each
 * static converter creates a fresh SatPhone and copies only the fields its source carries, leaving
 * the rest null.
 */
using System.Web.Caching;
using Renci.SshNet;
using Unique.DTO.Table;
using Unique.NetworkTools.SSHConsole;
using System;
using Unique.SwitchAPI.Foundation.Switch;

namespace Unique.SwitchAPI.Avaya.models
{
	public class SatPhone
    {
        public string DirectoryNumber { get; set; }
        public string SetType { get; set; }
        public string IPAddress { get; set; }
        public string MACAddress { get; set; }
        public string Status { get; set; }
        public string SerialNumber { get; set; }
        
       
        /// <summary>
        /// Only extension and type are copied; address, MAC, status and serial stay null.
        /// </summary>
        public static SatPhone ConvertListStationToPhone(ListStation station)
        {
            var phone = new SatPhone();
            phone.DirectoryNumber = station.StationExt;
            phone.SetType = station.Type;
            return phone;
        }

        /// <summary>
        /// IPAddress receives StationIPAddressOrOrigPort as-is, so it holds whatever that field
        /// contains for the station.
        /// </summary>
        public static SatPhone ConvertRegisteredStationToPhone(RegisteredStation station)
        {
            var phone = new SatPhone();
            phone.DirectoryNumber = station.StationExt;
            phone.SetType = station.SetType;
            phone.IPAddress = station.StationIPAddressOrOrigPort;
            return phone;
        }

        /// <summary>
        /// Reads three page objects, so a null _generalStatus, _ipEndpointData or
        /// _connectedStationInformation throws NullReferenceException.
        /// </summary>
        public static SatPhone ConvertStatusStationToPhone(StatusStation station)
        {
            var phone = new SatPhone();
            phone.DirectoryNumber = station._generalStatus.Extension;
            phone.SetType = station._generalStatus.ConnectedType;
            phone.IPAddress = station._ipEndpointData.NativeNatAddress;
            phone.MACAddress = station._ipEndpointData.MACAddress;
            phone.Status = station._ipEndpointData.RegistrationStatus;
            // This second assignment replaces the connected type set above, so SetType ends up as
            // the administered type.
            phone.SetType = station._generalStatus.AdministeredType;
            phone.SerialNumber = station._connectedStationInformation.SerialNumber;
            return phone;
        }
    }
}
