/*
 * Version-9 additions: a get-phone request that adds RPhone returnedTags to IGetPhoneReq, and
 * IPhoneV9Field, a set of extra phone fields.
 */
namespace Unique.SwitchAPI.Cisco.APIProxy
{
    namespace Version9
    {
        public interface IGetPhoneReqV9 : IGetPhoneReq
        {

            /// <remarks/>
            RPhone returnedTags { get; set; }
        }


        #region Phone and GetPhone Shared fields

        public interface IPhoneV9Field
        {
	        /// <summary>
	        /// This is the only XFkType member here. requireOffPremiseLocation also appears on
	        /// IRPhone, so one public string property satisfies both interfaces.
	        /// </summary>
	        XFkType featureControlPolicy { get; set; }

	        /// <remarks/>
	        string deviceTrustMode { get; set; }

	        /// <remarks/>
	        string earlyOfferSupportForVoiceCall { get; set; }

	        /// <remarks/>
	        string requireThirdPartyRegistration { get; set; }

	        /// <remarks/>
	        string blockIncomingCallsWhenRoaming { get; set; }

	        /// <remarks/>
	        string homeNetworkId { get; set; }

	        /// <remarks/>
	        string AllowPresentationSharingUsingBfcp { get; set; }

	        /// <remarks/>
	        string requireOffPremiseLocation { get; set; }
        }
        #endregion //Phone and GetPhone Shared fields

    }
}
