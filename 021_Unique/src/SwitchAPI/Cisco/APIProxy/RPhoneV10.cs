/*
 * Version-10 phone interfaces each build on their Version9 counterpart and add IPhoneV10Field plus
 * a confidentialAccess property. The property's type differs by role: XPhoneConfidentialAccess for
 * sent phones, RPhoneConfidentialAccess for returned ones, and UpdatePhoneReqConfidentialAccess
 * for updates.
 */
namespace Unique.SwitchAPI.Cisco.APIProxy
{
    namespace Version10
    {


        #region XPhone    
        /// <summary>
        /// Also takes IAXLPhoneV10, so an implementer must satisfy IXPhoneV9, IAXLPhoneV10 and
        /// IPhoneV10Field together.
        /// </summary>
        public interface IXPhoneV10 : Unique.SwitchAPI.Cisco.APIProxy.Version9.IXPhoneV9
            , IAXLPhoneV10, IPhoneV10Field
        {
            /// <remarks/>
            XPhoneConfidentialAccess confidentialAccess { get; set; }
        }
        #endregion //XPhone    

        #region IRPhone

        /// <summary>
        /// The returned phone does not take IAXLPhoneV10, unlike the add and update shapes.
        /// </summary>
        public interface IRPhoneV10 : Version9.IRPhoneV9 
            , IPhoneV10Field
        {
            /// <remarks/>
            RPhoneConfidentialAccess confidentialAccess { get; set; }
        }
        #endregion //IRPhone interface "Returned Phone"

        #region updatePhone interfaces

        /// <remarks/>
        public interface IUpdatePhoneReqV10 :  Unique.SwitchAPI.Cisco.APIProxy.Version9.IUpdatePhoneReqV9
            , IAXLPhoneV10, IPhoneV10Field
        {
            /// <remarks/>
            UpdatePhoneReqConfidentialAccess confidentialAccess { get; set; }


        }
        #endregion //updatePhone interfaces
    }
}
