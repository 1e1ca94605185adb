/*
 * Holds one station row's extension, port, name and type as strings, which
 * SatPhone.ConvertListStationToPhone reads.
 */
using System.Web.Caching;
using Renci.SshNet;
using Unique.DTO.Table;
using Unique.NetworkTools.SSHConsole;
using System;
using Unique.SwitchAPI.Foundation.Switch;

namespace Unique.SwitchAPI.Avaya.models
{
	public class ListStation
    {
        public string StationExt { get; set; }
        public string Port { get; set; }
        public string Name { get; set; }
        public string Type { get; set; }
    }
}
