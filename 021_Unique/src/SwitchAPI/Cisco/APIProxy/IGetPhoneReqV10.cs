/*
 * Version-10 get-phone request: IGetPhoneReq plus RPhone returnedTags.
 */
namespace Unique.SwitchAPI.Cisco.APIProxy
{
    namespace Version10
    {
        public interface IGetPhoneReqV10 : IGetPhoneReq 
        {

            /// <remarks/>
            RPhone returnedTags { get; set; }
        }

    }
}
