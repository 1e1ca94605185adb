#pragma warning disable 1591

namespace Unique.DTO.Table.UserClientCertificateAuthorization 
{
    /* 
       HomeMade Class Generator.
       This auto-generated class is a wrapper for provide field name without hardcoded it.
    */
    public class SchemaDef
    {
        /// <summary>
        /// These names have no underscores, e.g. "ApplicationName", unlike "Application_Name" in
        /// UserLogin. Constants from different tables are not interchangeable.
        /// </summary>
        public const string TableOrViewName = "UserClientCertificateAuthorization";
        public const string FdGUID = "GUID";
        public const string FdApplicationName = "ApplicationName";
        public const string FdSubjectName = "SubjectName";
        public const string FdSubjectAlternativeName = "SubjectAlternativeName";
        public const string FdSerialNumber = "SerialNumber";
        public const string FdStatus = "Status";
        public const string FdCertificateBytes = "CertificateBytes";
    }

}
