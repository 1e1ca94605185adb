using System;

namespace Unique.SwitchAPI.Avaya.models
{
    /// <summary>
    /// Status-station output split into one nested class per screen page. The Page attribute gives
    /// the page each class is read from.
    /// </summary>
    public class StatusStation
    {
        public GeneralStatus _generalStatus { get; set; }
        public ConnectedStationInformation _connectedStationInformation { get; set; }
        public UnicodeDisplayInformation _unicodeDisplayInformation { get; set; }
        public CallControlSignaling _callControlSignalling { get; set; }
        public AudioChannel _audioChannel { get; set; }
        public IPEndpointData _ipEndpointData { get; set; }
        public ACDStatus _acdStatus { get; set; }

        #region pages

        [Page(1)]
        public class GeneralStatus
        {
            /// <summary>
            /// Regex patterns for ANSI cursor-position sequences in row;column form, with the
            /// bracket escaped. For example "\\[5;25H" matches "[5;25H", which is row 5, column 25.
            /// </summary>
            public const string Pos_Extension = "\\[5;25H";	    //X3000

            //pos admin and connected type (look for a nonspecific column - ex 3;
            public const string Pos_AdministeredType = "\\[3;25H";	    //X3001	
            public const string Pos_ConnectedType = "\\[4;25H";	    //X3002	

            public string AdministeredType { get; set; }
            public string ConnectedType { get; set; }
            public string Extension { get; set; }
            public string Port { get; set; }
            public string ServiceState { get; set; }
            public string HTCPSignalStatus { get; set; }

        }

        [Page(2)]
        public class ConnectedStationInformation
        {
            public const string Pos_SerialNumber = "\\[6;17H";	    //X3000
            public string SerialNumber { get; set; }
            
        }

        [Page(3)]
        public class UnicodeDisplayInformation
        {
        }

        [Page(4)]
        public class CallControlSignaling
        {
        }

        [Page(5)]
        public class AudioChannel
        {
        }

        //page 6
        [Page(6)]
        public class IPEndpointData
        {
            /// <summary>
            /// Port and RegistrationStatus both start at column 22, on rows 3 and 5. MACAddress
            /// shares row 5 at column 63.
            /// </summary>
            public const string Pos_Port = "\\[3;22H";	    //X3000
            public const string Pos_RegistrationStatus = "\\[5;22H";	    //X3000
            public const string Pos_MACAddress = "\\[5;63H";	    //X3000
            

            //1 of the 2 below were intermittently null. Need to find changes to the
            //string coming back and run the error against TX and CS
            public const string Pos_NativeNatAddress = "\\[7;22H";	    //X3000
            public string Port { get; set; }
            public string RegistrationStatus { get; set; }
            public string MACAddress { get; set; }
            public string NativeNatAddress { get; set; }
        }

        //page 7
        [Page(7)]
        public class ACDStatus
        {
        }


        #endregion

        /// <summary>
        /// Intended as an attribute for defining the Avaya status pages
        /// </summary>
        [AttributeUsage(AttributeTargets.Class, Inherited = false, AllowMultiple = false)]
        sealed class PageAttribute : Attribute
        {
            /// <summary>
            /// The status page number of the class the attribute is on. It applies to classes only,
            /// once each, and is not inherited.
            /// </summary>
            public int Page { get; set; }

            public PageAttribute (int page)
            {
                Page = page;
            }
        }
    }
}
