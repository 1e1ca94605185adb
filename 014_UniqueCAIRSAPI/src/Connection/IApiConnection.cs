/*
 * Contract for sending action data with a user certificate and a list of authentication
 * certificates.
 */
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using Unique.CAIRS.API.ModelBase;

namespace Unique.CAIRS.API.Connection
{
   public interface IApiConnection
    {
        byte[] UserCertificate { get; set; }

        List<X509Certificate2> AuthenticationCertificateList { get; set; }

        /// <summary>
        /// The data is passed by ref, so an implementation can replace the caller's object.
        /// </summary>
        ActionModel SendData<T>(ref T data, string actionKey) ;

        void SendData(ref ActionModel model);
    }
}
