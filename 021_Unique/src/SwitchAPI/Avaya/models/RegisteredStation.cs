using System.Web.Caching;
using Renci.SshNet;
using Unique.DTO.Table;
using Unique.NetworkTools.SSHConsole;
using Unique.SwitchAPI.Foundation.Switch;

namespace Unique.SwitchAPI.Avaya.models
{
	/// <summary>
	/// One row of the registered-stations screen. Each Pos_ value is an ANSI cursor-column sequence
	/// without its leading ESC and marks where a field starts in the raw output.
	/// </summary>
	public class RegisteredStation
	{
        //Note that the registeredStation model is derived from the avaya tables, not strictly column names. A decision wss made not to include all the information that the list stuation
        //was retrieveing. For the below objet the initial plan is to determine the difference in what is to be reported for station registered and what is in the phone due to port moves.

        public const string Pos_StationExt = "[1G";	    //X3000
        /// <summary>
        /// "[15G" moves the cursor to column 15, so the set type starts in that column.
        /// </summary>
        public const string Pos_SetType = "[15G";	    //X3001	
        public const string Pos_ProductID = "[25G";	    //X3002	
        public const string Pos_TCP = "[37G";	    //X3004	
        public const string Pos_StationIPAddressOrOrigPort = "[40G";	    //X3005	
        public const string Pos_NetRgn = "[15G";  //X3013
        public const string Pos_Release = "[1G"; //X3020
        public const string Pos_Skt = "";
        public const string Pos_GatekeeperIPAddress = "[1G"; //X4000


        //<StationExt><SetType><ProductID><TCP><StationIPAddressOrOrigPort>
        public string StationExt { get; set; }
        public string SetType { get; set; }
        public string ProductID { get; set; }
        public string TCP { get; set; }
        public string StationIPAddressOrOrigPort { get; set; }
        public string NetRgn { get; set; }
        public string Release { get; set; }
        public string Skt { get; set; }
        public string GatekeeperIPAddress { get; set; }
	}
}
