/*
 * Collects X.509 certificates from the local machine's personal store that match the
 * APICertificateCriteria app setting. GetFromLocalMachine opens the store. AppendCertificates
 * walks it and keeps each certificate that CertificateMatchesAppCriteria accepts, and it closes
 * the store even if enumeration throws. A missing or empty setting accepts every certificate.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Configuration;

namespace Unique.CAIRS.API.Utility
{
    public class Certificate
    {

        public static List<X509Certificate2> GetFromLocalMachine()
        {
            List<X509Certificate2> lst = new List<X509Certificate2>();

            AppendCertificates(lst, TryGetStore(StoreName.My, StoreLocation.LocalMachine));
            return lst;
        }

        private static X509Store TryGetStore(StoreName store, StoreLocation location)
        {
            return new X509Store(store, location);
        }

        private static void AppendCertificates(List<X509Certificate2> lst, X509Store certStore)
        {
            if (certStore == null) return;

            // OpenExistingOnly without ReadWrite opens the store read-only and does not create it,
            // so a missing store makes Open throw.
            certStore.Open(OpenFlags.OpenExistingOnly);

            try
            {
                X509Certificate2Collection certCollection = certStore.Certificates;

                foreach (X509Certificate2 cert in certCollection)
                {
                    if (CertificateMatchesAppCriteria(cert))
                    {
                        lst.Add(cert);
                    }
                }
            }
            finally
            {
                certStore.Close();
            }
        }

        public static bool CertificateMatchesAppCriteria(X509Certificate2 cert)
        {
            // AppSettings is read again for each certificate checked, because the property reads
            // it on every access.
            string criteria = APICertificateCriteria;

            if (string.IsNullOrEmpty(criteria))
            {
                return true;
            }
            else if (cert.SerialNumber == criteria) return true;
            else if (cert.SubjectName.Name.Contains(criteria)) return true;
            else return false;
        }

        public static string APICertificateCriteria
        {
            get
            {
                string value = ConfigurationManager.AppSettings["APICertificateCriteria"];

                return value;
            }
        }
    }
}
