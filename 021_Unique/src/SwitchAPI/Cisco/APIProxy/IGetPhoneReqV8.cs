/*
 * Version-8 get-phone request: IGetPhoneReq plus RPhone returnedTags.
 */
namespace Unique.SwitchAPI.Cisco.APIProxy
{
    namespace Version8
    {
        public interface IGetPhoneReqV8 : IGetPhoneReq
        {

            /// <remarks/>
            RPhone returnedTags { get; set; }
        }
    }
}
