/*
 * Version-12 get-phone request: it adds a returnedTags property of type RPhone to the shared
 * IGetPhoneReq contract.
 */
using Unique.SwitchAPI.Cisco.APIProxy.Version8;
using Unique.SwitchAPI.Cisco.APIProxy.Version9;
using Unique.SwitchAPI.Cisco.APIProxy.Version10;
using Unique.SwitchAPI.Cisco.APIProxy.Version11;

namespace Unique.SwitchAPI.Cisco.APIProxy
{
    namespace Version12
    {

        public interface IGetPhoneReqV12 : IGetPhoneReq 
        {

            /// <remarks/>
             RPhone returnedTags { get; set; }

        }
    }
}
