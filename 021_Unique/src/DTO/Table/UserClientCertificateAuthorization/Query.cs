/*
 * Maps rows of the UserClientCertificateAuthorization table onto DTOBasic: a GUID key, an
 * application name, a certificate's subject name, subject alternative name and serial number, a
 * byte-sized status and the raw certificate bytes. SchemaName returns those column names for query
 * text, Compare tests two rows, and Query.GetHelper hands out a helper typed on DTOBasic and
 * SchemaName. The classes only hold and name the values and do not parse the certificate data.
 */
#pragma warning disable 1591

using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;

namespace Unique.DTO.Table.UserClientCertificateAuthorization 
{
    /* 
        HomeMade Class Generator.
        This auto-generated class is a wrapper for common DTO query selector.
        Feel free to use provided function and create your own wrapper without worry.
    */

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "UserClientCertificateAuthorization";
        }

        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserClientCertificateAuthorization.GUID" : "GUID";
        }
        /// <summary>
        /// The column here is ApplicationName without an underscore, unlike Application_Name in
        /// UserLogin, so taking names from these methods avoids mixing the two spellings.
        /// </summary>
        public string FnApplicationName(bool includeTableName = false)
        {
            return includeTableName ? "UserClientCertificateAuthorization.ApplicationName" : "ApplicationName";
        }
        public string FnSubjectName(bool includeTableName = false)
        {
            return includeTableName ? "UserClientCertificateAuthorization.SubjectName" : "SubjectName";
        }
        public string FnSubjectAlternativeName(bool includeTableName = false)
        {
            return includeTableName ? "UserClientCertificateAuthorization.SubjectAlternativeName" : "SubjectAlternativeName";
        }
        public string FnSerialNumber(bool includeTableName = false)
        {
            return includeTableName ? "UserClientCertificateAuthorization.SerialNumber" : "SerialNumber";
        }
        public string FnStatus(bool includeTableName = false)
        {
            return includeTableName ? "UserClientCertificateAuthorization.Status" : "Status";
        }
        public string FnCertificateBytes(bool includeTableName = false)
        {
            return includeTableName ? "UserClientCertificateAuthorization.CertificateBytes" : "CertificateBytes";
        }
    }

    [Unique.Lib.NPoco.TableName("UserClientCertificateAuthorization")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("UserClientCertificateAuthorization")]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("ApplicationName")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ApplicationName")]
        public string ApplicationName { get; set; }

        [Unique.Lib.NPoco.Column("SubjectName")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubjectName")]
        public string SubjectName { get; set; }

        [Unique.Lib.NPoco.Column("SubjectAlternativeName")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubjectAlternativeName")]
        public string SubjectAlternativeName { get; set; }

        [Unique.Lib.NPoco.Column("SerialNumber")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SerialNumber")]
        public string SerialNumber { get; set; }

        /// <summary>
        /// Status is a byte, limited to 0 through 255; no values for it are defined in this class.
        /// </summary>
        [Unique.Lib.NPoco.Column("Status")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
        public byte Status { get; set; }

        /// <summary>
        /// CertificateBytes holds an array reference, and Copy shares that array between the copy
        /// and the original.
        /// </summary>
        [Unique.Lib.NPoco.Column("CertificateBytes")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CertificateBytes")]
        public byte[] CertificateBytes { get; set; }

        #region sub-class specific code
        /// <summary>
        /// MemberwiseClone copies fields one level deep: reassigning strings or Status on the copy
        /// leaves the original alone, but editing bytes inside CertificateBytes alters both
        /// objects.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// GUID, the four text columns and Status are compared; CertificateBytes is not, so two
        /// rows that differ only in certificate content still match. Text uses case-sensitive
        /// string comparison, and a null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ApplicationName != second.ApplicationName) return false;
            if (first.SubjectName != second.SubjectName) return false;
            if (first.SubjectAlternativeName != second.SubjectAlternativeName) return false;
            if (first.SerialNumber != second.SerialNumber) return false;
            if (first.Status != second.Status) return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
