/*
 * Represents one row of the UserClientCertificateAuthorization table, holding an application name,
 * a certificate's subject and alternative names, its serial number, a byte status and the raw
 * certificate bytes. Every setter passes its column name to the inherited MarkColumnModified. As
 * in UserCertificate, the GUID key is generated in the constructor because it is declared as not
 * database-generated.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserClientCertificateAuthorization")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserClientCertificateAuthorization : CairsDBRecord<UserClientCertificateAuthorization>
    {
        /// <summary>
        /// The key is assigned through the property, so a new instance starts with GUID already
        /// marked as modified; loading a stored row overwrites it.
        /// </summary>
        public UserClientCertificateAuthorization()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _ApplicationName;
        [Column("ApplicationName")]
        public string ApplicationName
        {
            get { return _ApplicationName; }
            set { _ApplicationName = value; MarkColumnModified("ApplicationName"); }
        }

        private string _SubjectName;
        [Column("SubjectName")]
        public string SubjectName
        {
            get { return _SubjectName; }
            set { _SubjectName = value; MarkColumnModified("SubjectName"); }
        }

        private string _SubjectAlternativeName;
        [Column("SubjectAlternativeName")]
        public string SubjectAlternativeName
        {
            get { return _SubjectAlternativeName; }
            set { _SubjectAlternativeName = value; MarkColumnModified("SubjectAlternativeName"); }
        }

        private string _SerialNumber;
        [Column("SerialNumber")]
        public string SerialNumber
        {
            get { return _SerialNumber; }
            set { _SerialNumber = value; MarkColumnModified("SerialNumber"); }
        }

        /// <summary>
        /// Plain byte, so Status reads 0 until assigned and cannot be null.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// Only reassigning the array marks the column; editing its contents in place does not.
        /// </summary>
        private byte[] _CertificateBytes;
        [Column("CertificateBytes")]
        public byte[] CertificateBytes
        {
            get { return _CertificateBytes; }
            set { _CertificateBytes = value; MarkColumnModified("CertificateBytes"); }
        }
    }
}
