using System;
using System.Security.Cryptography.X509Certificates;
using System.Text.RegularExpressions;

namespace Unique.Framework.Security.Model
{
    /// <summary>
    /// The identifying values of a user's client certificate. The user name is the subject's
    /// common name; the EDIPI is the 10-digit number that ends it ("LAST.FIRST.MIDDLE.1234567890"),
    /// empty when the name has none.
    /// </summary>
    public class UserCertificateModel
    {
        public byte[] CertificateBytes { get; private set; }
        public string UserName { get; private set; }
        public string EDIPI { get; private set; }
        public string SerialNumber { get; private set; }
        public string EmailAddress { get; private set; }

        public static UserCertificateModel NewCertificateManager(byte[] certBytes)
        {
            X509Certificate2 cert = new X509Certificate2(certBytes);
            UserCertificateModel model = new UserCertificateModel();
            model.CertificateBytes = certBytes;
            model.UserName = cert.GetNameInfo(X509NameType.SimpleName, false);
            model.SerialNumber = cert.SerialNumber;
            model.EmailAddress = cert.GetNameInfo(X509NameType.EmailName, false);
            Match edipi = Regex.Match(model.UserName ?? string.Empty, @"\.(\d{10})$");
            model.EDIPI = edipi.Success ? edipi.Groups[1].Value : string.Empty;
            return model;
        }
    }
}
