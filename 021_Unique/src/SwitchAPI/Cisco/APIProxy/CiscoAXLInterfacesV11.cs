/*
 * Declares the version-11 get-phone request, which adds RPhone returnedTags to IGetPhoneReq, and
 * the keyOrder and ecKeySize string fields.
 */
using Unique.SwitchAPI.Cisco.APIProxy.Version10;

namespace Unique.SwitchAPI.Cisco.APIProxy
{
    namespace Version11
    {

        public interface IGetPhoneReqV11 : IGetPhoneReq 
        {

            /// <remarks/>
            RPhone returnedTags { get; set; }
        }

        public interface IPhoneV11Field
        {
     
           /// <remarks/>
     
           string keyOrder { get; set; }
     
           /// <remarks/>
     
           string ecKeySize { get; set; }
        }
     
    }
}
